''' <summary>
''' Settings kept between runs, and the channel jobs of the Channels menu and the channel's own
''' menu, through frmMain as the program makes it.
''' </summary>
Public Class ProgramTests

    <Fact>
    Public Sub SettingsSurvivePutAndGet()
        Dim savedTD As TcData = TD(3)
        Dim savedDS As ChartDataSource = ChartDS(4)
        Dim savedAxis As AxisData = LeftAxis
        Try
            TD(3).Serial = "S123"
            TD(3).Description = "Oven zone"
            TD(3).Alarm.Hi.Enable = True
            TD(3).Alarm.Hi.Value = 350.5D
            TD(3).Offset.ProcValue = -1.5D
            ChartDS(4).ProcColor = Color.Teal.ToArgb
            ChartDS(4).IncludeAmbient = True
            LeftAxis.Min = -40
            LeftAxis.Max = 400
            LeftAxis.Title = "Oven"
            PutSettings()
            TD(3) = New TcData
            ChartDS(4) = New ChartDataSource
            LeftAxis = New AxisData

            GetSettings()

            Assert.Equal("S123", TD(3).Serial)
            Assert.Equal("Oven zone", TD(3).Description)
            Assert.True(TD(3).Alarm.Hi.Enable)
            Assert.Equal(350.5D, TD(3).Alarm.Hi.Value)
            Assert.Equal(-1.5D, TD(3).Offset.ProcValue)
            Assert.Equal(Color.Teal.ToArgb, ChartDS(4).ProcColor)
            Assert.True(ChartDS(4).IncludeAmbient)
            Assert.Equal(-40, LeftAxis.Min)
            Assert.Equal(400, LeftAxis.Max)
            Assert.Equal("Oven", LeftAxis.Title)
        Finally
            TD(3) = savedTD
            ChartDS(4) = savedDS
            LeftAxis = savedAxis
            PutSettings()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureMovesAUnitToAnotherChannel()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          Dim saved() As TcData = CType(TD.Clone, TcData())
                          Dim unit As New SerialPortData With {.Serial = "MOVE1", .PortName = "test-port", .UnitName = "UTC-USB", .UnitSensor = "K"}
                          Dim dialog As dlgConfigure = MeldeVel.My.MyProject.Forms.dlgConfigure
                          Dim choose As EventHandler = Sub(s, e)
                                                           dialog.cboSerial.SelectedItem = "MOVE1"
                                                           dialog.OK_Button.PerformClick()
                                                       End Sub
                          USBSerialPorts.Add(unit, unit.PortName)
                          AddHandler dialog.Shown, choose
                          Try
                              TD(2).Serial = "MOVE1"
                              TD(2).Description = "Kiln"
                              TD(5).Serial = ""
                              f.tcc(2).Serial = "MOVE1"
                              f.tcc(2).Description = "Kiln"
                              f.tcc(2).ProcessValue = 72.5D
                              f.tcc(5).Serial = ""

                              CallPrivate(f, "Configure_TCC", 5)

                              Assert.Equal("MOVE1", TD(5).Serial)
                              Assert.Equal("MOVE1", f.tcc(5).Serial)
                              Assert.Equal("UTC-USB", f.tcc(5).UnitID)
                              Assert.Equal(72.5D, f.tcc(5).ProcessValue)
                              Assert.Equal("", TD(2).Serial)
                              Assert.Equal("", f.tcc(2).Serial)
                              Assert.Equal("Untitled...", f.tcc(2).Description)
                          Finally
                              RemoveHandler dialog.Shown, choose
                              USBSerialPorts.Remove(unit.PortName)
                              Array.Copy(saved, TD, 12)
                              For i As Integer = 0 To 11
                                  f.tcc(i).Serial = TD(i).Serial
                                  f.tcc(i).Description = TD(i).Description
                              Next
                              PutSettings()
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub ConfigureAxesAppliesAndKeepsTheNewLimits()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          Dim saved As AxisData = LeftAxis
                          Dim dialog As dlgConfigureChart = MeldeVel.My.MyProject.Forms.dlgConfigureChart
                          Dim enter As EventHandler = Sub(s, e)
                                                          dialog.txtLeftAxisMin.Text = "-20"
                                                          dialog.txtLeftAxisMax.Text = "150"
                                                          dialog.txtLeftAxisTitle.Text = "Kiln"
                                                          dialog.OK_Button.PerformClick()
                                                      End Sub
                          AddHandler dialog.Shown, enter
                          Try
                              f.TabControl1.SelectedIndex = 1
                              f.Button1.PerformClick()
                              Dim axis = f.ncChart.Axis(Nevron.Chart.StandardAxis.PrimaryY)
                              Assert.Equal(-20.0, axis.Min)
                              Assert.Equal(150.0, axis.Max)
                              Assert.Equal("Kiln", axis.Title)
                              LeftAxis = New AxisData
                              GetSettings()
                              Assert.Equal(150, LeftAxis.Max)
                          Finally
                              RemoveHandler dialog.Shown, enter
                              f.TabControl1.SelectedIndex = 0
                              LeftAxis = saved
                              PutSettings()
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub HideOneHideInactiveAndShowAll()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          Dim active(11) As Boolean
                          For i As Integer = 0 To 11
                              active(i) = f.tcc(i).Active
                              f.tcc(i).Active = (i = 0 OrElse i = 4)
                          Next
                          Try
                              ' The channel's own menu hides the channel it was opened on. Mono sets the
                              ' menu's SourceControl only on a real right-click, as here.
                              CallPrivate(f.cmsChannel, "SetSourceControl", f.tcc(4))
                              f.cmsChannel.Show(f.tcc(4), New Point(5, 5))
                              f.cmsHide.PerformClick()
                              f.cmsChannel.Close()
                              Assert.False(f.tcc(4).Visible)
                              Assert.True(TD(4).Hide)
                              Assert.True(f.tcc(0).Visible)

                              f.mtsHideAll.PerformClick()
                              Assert.True(f.tcc(0).Visible)
                              Assert.False(f.tcc(1).Visible)
                              Assert.True(TD(11).Hide)

                              f.mtsShowAll.PerformClick()
                              For i As Integer = 0 To 11
                                  Assert.True(f.tcc(i).Visible)
                                  Assert.False(TD(i).Hide)
                              Next
                          Finally
                              For i As Integer = 0 To 11
                                  f.tcc(i).Active = active(i)
                              Next
                          End Try
                      End Sub)
    End Sub

End Class
