Imports System.Globalization
Imports System.Threading

''' <summary>
''' The channel readout: a reading shown in the units the user picks on the control, the log kept
''' in the units saved at its start, and the rules under it (Reset, thermocouple colours, dew
''' point, decimals). Labels are read by their Name, as a user reads the screen.
''' </summary>
Public Class ZENTATOR_ControlTests

    Public Sub New()
        ' The expected texts use a decimal point.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    Private Shared Function Shown(ByVal ctl As ZENTATOR_Control.lib.ZENTATOR_Control, ByVal name As String) As Label
        Return CType(ctl.Controls.Find(name, True)(0), Label)
    End Function

    ' Clicks a unit in the menu of a units label, as the user does after right-clicking the label.
    Private Shared Sub PickUnits(ByVal ctl As ZENTATOR_Control.lib.ZENTATOR_Control, ByVal label As String, ByVal units As String)
        For Each item As ToolStripMenuItem In Shown(ctl, label).ContextMenuStrip.Items
            If item.Text = units Then item.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub ReadingFollowsUsersUnitsWhileLogKeepsSavedUnits()
        Dim ctl As New ZENTATOR_Control.lib.ZENTATOR_Control
        ctl.ProcUnits = "°F"
        ctl.AmbUnits = "°F"
        ctl.ShowAmbient = True
        ctl.ProcessValue = 212D
        ctl.AmbValue = 77D
        ctl.SaveLoggingUnits()

        ' Temperature offers only its own family.
        Dim offered As New List(Of String)
        For Each item As ToolStripItem In Shown(ctl, "lblProcUnits").ContextMenuStrip.Items
            offered.Add(item.Text)
        Next
        Assert.Equal(New String() {"°F", "°C"}, offered.ToArray)

        PickUnits(ctl, "lblProcUnits", "°C")
        PickUnits(ctl, "lblAmbUnits", "°C")

        Assert.Equal("100.0", Shown(ctl, "lblProcess").Text)
        Assert.Equal("°C", Shown(ctl, "lblProcUnits").Text)
        Assert.Equal("Amb 25.0", Shown(ctl, "lblAmbient").Text)
        Assert.Equal("°C", ctl.AmbUnits)
        Assert.Equal(100D, Math.Round(ctl.ProcessValue, 6))

        ' A later reading arrives in °C; the log still gets °F.
        ctl.ProcessValue = 50D
        Assert.Equal(122.0, ctl.LoggingProcessValue, 6)
        Assert.Equal(77.0, ctl.LoggingAmbientValue, 6)
    End Sub

    <Fact>
    Public Sub ResetLeavesAChannelWithoutUnit()
        Dim ctl As New ZENTATOR_Control.lib.ZENTATOR_Control
        ctl.Description = "Untitled..."
        ctl.UnitID = "USB-TC"
        ctl.UnitSensor = "K"
        ctl.ShowAmbient = True
        ctl.ProcessValue = 72.5D
        ctl.Active = True
        ctl.BlinkProc = True
        ctl.BlinkAmb = True

        ctl.Reset()

        Assert.False(ctl.Active)
        Assert.False(ctl.BlinkProc)
        Assert.False(ctl.BlinkAmb)
        Assert.False(ctl.ShowAmbient)
        Assert.Equal("----", Shown(ctl, "lblProcess").Text)
        Assert.Equal(Color.DimGray, Shown(ctl, "lblProcess").ForeColor)
        Assert.Equal("", Shown(ctl, "lblTCColor").Text)
        Assert.Equal("Model: ", Shown(ctl, "lblUnitID").Text)
        Assert.Equal("Untitled...", Shown(ctl, "lblDescription").Text)
    End Sub

    <Fact>
    Public Sub ThermocoupleColourFollowsTheChosenStandard()
        ' A type under ANSI (0), IEC (1) and JAPAN (2), each a colour the other two do not give it.
        Dim expected(,) As Object = {{"K", 0, Color.Yellow}, {"R", 1, Color.Orange}, {"J", 2, Color.Yellow}}
        Dim ctl As New ZENTATOR_Control.lib.ZENTATOR_Control

        For row As Integer = 0 To expected.GetUpperBound(0)
            ctl.UnitSensor = CStr(expected(row, 0))
            ctl.ColorCode = CInt(expected(row, 1))
            Assert.Equal(CType(expected(row, 2), Color), Shown(ctl, "lblTCColor").BackColor)
        Next

        ' JAPAN gives type N no colour: the strip keeps the control's colour.
        ctl.UnitSensor = "N"
        Assert.Equal(ctl.BackColor, Shown(ctl, "lblTCColor").BackColor)
    End Sub

    <Fact>
    Public Sub DewPointFromHumidityAndAmbientInAmbientUnits()
        Dim ctl As New ZENTATOR_Control.lib.ZENTATOR_Control
        ctl.ShowDewpoint = True
        ctl.ProcUnits = "%RH"
        ctl.ProcessValue = 50D
        ctl.AmbUnits = "°F"
        ctl.AmbValue = 77D

        ' 50 %RH at 25 °C: 13.85 °C by Magnus, shown as 56.9 °F.
        Assert.Equal("Dew Pt 56.9", Shown(ctl, "lblDewpoint").Text)
        Assert.Equal("°F", Shown(ctl, "lblDewUnits").Text)
    End Sub

    <Fact>
    Public Sub DecimalPlacesFollowTheDecimalPoint()
        Dim ctl As New ZENTATOR_Control.lib.ZENTATOR_Control
        ctl.DPlaces = 2
        ctl.ProcessValue = 23.456D
        Assert.Equal("23.46", Shown(ctl, "lblProcess").Text)

        ctl.ShowDecimalPoint = False
        Assert.Equal(0, ctl.DPlaces)
        Assert.Equal("23", Shown(ctl, "lblProcess").Text)
    End Sub

End Class
