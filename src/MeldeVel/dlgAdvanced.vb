' Lets the user change one serial device's sensor type, filter settings and emissivity, then sends
' each changed value to the device. On load the dialog picks the port entry whose serial matches
' the selection in dlgConfigure and fills the controls from it. On OK it pauses frmMain's port
' handling, writes each allowed parameter through set_unit_param, and stops at the first reply
' that doesn't echo the value back. get_sp_response reads replies by polling the port while tmrRsp
' bounds the wait, with the TimeOut flag linking the two. Finally it stores the updated entry back
' in USBSerialPorts and resumes frmMain's polling.
Imports System.Threading
Imports MeldeVel.modRegistry

Public Class dlgAdvanced

    ''' <summary>
    ''' Load replaces this with the matching entry from USBSerialPorts, so the settings written on
    ''' OK change that shared entry itself.
    ''' </summary>
    Private spd As New SerialPortData()

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Ok As Boolean = True
        Dim i As Integer = 0
        Dim r As Integer = 0
        Dim ParamValue As String

        ' Pausing frmMain's port events and waiting half a second lets any exchange in progress
        ' finish before this dialog uses the port directly.
        frmMain.SpEventsOk = False
        Thread.Sleep(500)
        Application.DoEvents()
        ' Poll replies left unread while SpEventsOk is False would be taken for the answers below,
        ' so they are dropped as FindDevice drops them.
        spd.SP.DiscardInBuffer()

        ' i counts the parameters that will be sent, so each send moves the bar by an equal step.
        ' With three allowed, the bar reads 33, 67 and 100. i is only used where at least one flag
        ' is set, so it is never zero there.
        If spd.AllowMFilter Then i += 1
        If spd.AllowIFilter Then i += 1
        If spd.AllowBFilter Then i += 1
        If spd.AllowTcChange Then i += 1
        If spd.AllowEmissivity Then i += 1

        'Hide settings panel
        gbSettings.Visible = False
        'Show progress panel
        lblProgress.Text = "Sending Settings to " & spd.UnitName
        pgbSettings.Value = 0
        pnlProgress.Visible = True

        'TC Types
        If spd.AllowTcChange Then
            spd.UnitSensor = CType(cboTCType.SelectedItem, String)
            ' The sensor type is sent first with Ok still True. Every later step runs only while
            ' all earlier sends have succeeded.
            Ok = set_unit_param(spd, "TCTYPE", spd.UnitSensor)
            r += 1
            pgbSettings.Value = CInt(r / i * 100)
        End If

        'IIR Filter value
        If Ok = True And spd.AllowIFilter Then
            spd.IFilterValue = updnIIRFilter.Value.ToString
            Ok = set_unit_param(spd, "IFILTER", spd.IFilterValue)
            r += 1
            pgbSettings.Value = CInt(r / i * 100)
        End If

        'MA Filter value
        If Ok = True And spd.AllowMFilter Then
            spd.MFilterValue = updnMAFilter.Value.ToString
            Ok = set_unit_param(spd, "MFILTER", spd.MFilterValue)
            r += 1
            pgbSettings.Value = CInt(r / i * 100)
        End If

        'Boxcar Filter value
        If Ok = True And spd.AllowBFilter Then
            spd.BFilterValue = comboBCFilter.SelectedItem.ToString
            Ok = set_unit_param(spd, "AVG", spd.BFilterValue)
            r += 1
            pgbSettings.Value = CInt(r / i * 100)
        End If

        'Emissivity entry
        If Ok = True And spd.AllowEmissivity Then
            spd.Emissivity = updnEmissivity.Value.ToString
            'Replace decimal separator with period
            ParamValue = spd.Emissivity.Replace(Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator, ".")
            ' The device gets a period whatever the locale, so 0,95 is sent as 0.95. The reply
            ' check in set_unit_param looks for this converted text.
            Ok = set_unit_param(spd, "E", ParamValue)
            r += 1
            pgbSettings.Value = CInt(r / i * 100)
        End If

        'Remove existing entry for this port and insert the updated one
        USBSerialPorts.Remove(spd.PortName)
        USBSerialPorts.Add(spd, spd.PortName)

        ' After a one second settle, frmMain's port events are turned back on and its transmit
        ' timer is restarted.
        Application.DoEvents()
        Thread.Sleep(1000)
        frmMain.SpEventsOk = True
        frmMain.tmrXmit.Start()

        If Ok = False Then
            MsgBox(spd.UnitName & " on " & spd.PortName & " Failed Configuration.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle))
        End If
        pnlProgress.Visible = False
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgAdvanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Scan the collection for the one that represents the current
        'serial number selected on the device configure screen
        For Each spd In USBSerialPorts
            ' If no serial matches, the loop ends with spd holding the last entry in the
            ' collection.
            If dlgConfigure.cboSerial.SelectedItem = spd.Serial Then Exit For
        Next

        'Hide progress panel, show settings
        pnlProgress.Visible = False
        gbSettings.Visible = True

        'Load the form labels with fixed parameters
        lblChannel.Text = (EditChannel + 1).ToString
        lblPortName.Text = spd.PortName
        lblUnitName.Text = spd.UnitName
        lblSerial.Text = spd.Serial
        lblFirmware.Text = spd.UnitFirmware
        'Thermocouple types
        If spd.AllowTcChange Or spd.AllowRtdChange Then
            ' The combo shows the current sensor only when the type may be changed. Otherwise it
            ' is shown as a fixed label.
            cboTCType.SelectedItem = spd.UnitSensor
            lblTCT.Visible = False
            lblTCType.Visible = False
            updnEmissivity.Visible = False
            pnlSensor.Visible = True
        Else
            pnlSensor.Visible = False
            lblTCType.Text = spd.UnitSensor
            lblTCT.Visible = True
            lblTCType.Visible = True
        End If

        'Emissivity
        If spd.AllowEmissivity Then
            ' This runs after the sensor block, so an emissivity device has the combo replaced by
            ' the numeric box at the same place, with the label changed to match.
            cboTCType.Visible = False
            lblSensorTypeL.Text = "Emissivity:"
            updnEmissivity.Left = 83
            updnEmissivity.Value = CDec(spd.Emissivity)
            updnEmissivity.Visible = True
            pnlSensor.Visible = True
        Else
            updnEmissivity.Visible = False
            lblSensorTypeL.Text = "Sensor Type:"
        End If

        ' The range label is shown only for sensor codes I, X and L.
        Select Case spd.UnitSensor
            Case "I", "X", "L"
                lblRange.Text = spd.UnitRange
                lblRangeL.Visible = True
                lblRange.Visible = True
            Case Else
                lblRangeL.Visible = False
                lblRange.Visible = False
        End Select

        'Load filter values
        updnMAFilter.Value = CType(spd.MFilterValue, Decimal)
        updnIIRFilter.Value = CType(spd.IFilterValue, Decimal)
        ' A stored boxcar value of 1 isn't among the values listed in the help text, so it is
        ' shown as 0. Pressing OK then sends AVG 0.
        If spd.BFilterValue = "1" Then spd.BFilterValue = "0"
        comboBCFilter.SelectedItem = spd.BFilterValue

        'Enable available filter settings
        pnlMAFilter.Visible = spd.AllowMFilter
        pnlIIRFilter.Visible = spd.AllowIFilter
        pnlBCFilter.Visible = spd.AllowBFilter

        Me.Text = "ZENTATOR Central - Configure Device"

    End Sub

    Private Sub btnWTMAFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWTMAFilter.Click
        Dim helpstr As String

        ' The help text gives the range 0 to 63, with 0 turning the filter off.
        helpstr = "MA (Moving Average) filter used to filter temperature values" & vbCrLf
        helpstr &= "(Deg F or Deg C) to smooth out low frequency variations in " & vbCrLf
        helpstr &= "temperature.  The number specifies the order value to be used by" & vbCrLf
        helpstr &= "the MA filter.  The valid range of values is 0 to 63." & vbCrLf
        helpstr &= "A value of 0 will disable this filter.  The default value is 4." & vbCrLf & vbCrLf
        helpstr &= "Large values produce slower response times, but more stable readings.  " & vbCrLf
        helpstr &= "Small values produce fast response times, but less stable readings."

        MsgBox(helpstr, CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly, MsgBoxStyle), "ZENTATOR Central")
    End Sub

    Private Sub btnWTIIRFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWTIIRFilter.Click
        Dim helpstr As String

        ' The help text gives the range 0 to 255, with 0 turning the filter off.
        helpstr = "IIR (Infinite Impulse Response) filter is used to filter raw" & vbCrLf
        helpstr &= "analog to digital converter readings for high frequencies and" & vbCrLf
        helpstr &= "impulse noise.  The number specifies the period to be used by    " & vbCrLf
        helpstr &= "the IIR filter.  The valid range of values is 0 to 255." & vbCrLf
        helpstr &= "A value of 0 will disable this filter.  The default value is 9." & vbCrLf & vbCrLf
        helpstr &= "Large values produce slower response times, but more stable readings.  " & vbCrLf
        helpstr &= "Small values produce fast response times, but less stable readings."

        MsgBox(helpstr, CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly, MsgBoxStyle), "ZENTATOR Central")
    End Sub

    Private Sub btnWTBCFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWTBCFilter.Click
        Dim helpstr As String

        ' The help text lists 0, 2, 4, 8 and 16, the values the boxcar combo is expected to hold.
        helpstr = "BC (Boxcar) filter is used to average a number of readings and output" & vbCrLf
        helpstr &= "a single value. The number specifies the count to be used by" & vbCrLf
        helpstr &= "the boxcar filter.  The valid values are 0, 2, 4, 8, and 16." & vbCrLf
        helpstr &= "A value of 0 will disable this filter. The default value is 0." & vbCrLf & vbCrLf
        helpstr &= "Large values produce slower response times, but more stable readings.  " & vbCrLf
        helpstr &= "Small values produce fast response times, but less stable readings."

        MsgBox(helpstr, CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly, MsgBoxStyle), "ZENTATOR Central")
    End Sub

    ''' <summary>
    ''' The command is sent as "PARAM value" plus a carriage return, and the code waits up to 1000
    ''' ms for the "&gt;" prompt. It counts as success when the reply contains "= " followed by the
    ''' value. For example, IFILTER 9 succeeds if the reply includes "= 9". On a timeout the reply
    ''' is partial or empty, so the result is False.
    ''' </summary>
    Private Function set_unit_param(ByVal spd As SerialPortData, ByVal Param As String, ByVal Value As String) As Boolean

        Dim TmpString As String

        spd.SP.Write(Param & " " & Value & vbCr)
        TmpString = get_sp_response(spd, 1000, ">").Trim()
        If TmpString.Contains("= " & Value) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns everything read until Token appears or wait milliseconds pass, whichever comes
    ''' first. Calling DoEvents on each pass lets tmrRsp's Tick run on this UI thread and set
    ''' TimeOut. Without it, a missing token would loop forever.
    ''' </summary>
    Private Function get_sp_response(ByVal spd As SerialPortData, ByVal wait As Integer, ByVal Token As String) As String

        Dim TmpString As String = ""

        'Timer used to prevent lockup when target loop fails to execute due to error
        tmrRsp.Stop()
        Application.DoEvents()

        tmrRsp.Interval = wait
        tmrRsp.Start()
        TimeOut = False

        Do Until TimeOut
            Application.DoEvents()
            If spd.SP.BytesToRead > 0 Then
                TmpString &= spd.SP.ReadExisting
            End If
            If TmpString.Contains(Token) Then
                Exit Do
            End If
        Loop

        Return TmpString

    End Function

    ''' <summary>
    ''' The timer stops itself so it fires only once per wait. TimeOut then ends the polling loop in
    ''' get_sp_response.
    ''' </summary>
    Private Sub tmrRsp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRsp.Tick
        TimeOut = True
        tmrRsp.Stop()
    End Sub

End Class
