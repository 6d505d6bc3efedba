Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' USB sensors as frmMain finds, reads and sets them up, with two sensor stand-ins (stubs/Sensor:
''' a thermocouple and a humidity probe) plugged in. The stand-ins need root (they link
''' /dev/ttyUSB-SERIAL), and the runner needs LD_PRELOAD=stubs/ptyshim/ptyshim.so.
''' </summary>
Public Class DeviceTests
    Implements IClassFixture(Of DeviceTests.Sensors)

    ''' <summary>
    ''' Serials of the two sensors the fixture plugs in; each test finds a sensor's channel by its
    ''' serial.
    ''' </summary>
    Private Const TC As String = "TC7001"
    Private Const RH As String = "RH7002"
    ''' <summary>
    ''' xUnit shares one Sensors instance across this class's tests, so a test that unplugs and
    ''' replugs a sensor leaves it as the next test finds it.
    ''' </summary>
    Private ReadOnly plugged As Sensors

    ''' <summary>
    ''' The running stand-ins by serial. Closing a stand-in's input unplugs it.
    ''' </summary>
    Public Class Sensors
        Implements IDisposable
        ''' <summary>
        ''' Keyed by serial; plugging in a serial already present overwrites its entry.
        ''' </summary>
        Public ReadOnly Running As New Dictionary(Of String, Process)

        ''' <summary>
        ''' Both sensors start in the constructor, so they are running before any test of the class.
        ''' </summary>
        Public Sub New()
            PlugIn("UTCUSB1", TC)
            PlugIn("RHUSB1", RH)
        End Sub

        Public Sub PlugIn(ByVal model As String, ByVal serial As String)
            ' The sensor program is run under mono from the repository's build, with its model and
            ' serial as arguments.
            Dim exe As String = Path.Combine(FormHost.RepoRoot, "stubs/Sensor/bin/Debug/net48/Sensor.exe")
            Dim p As Process = Process.Start(New ProcessStartInfo("mono", exe & " " & model & " " & serial) With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            ' ReadLine blocks until the process prints its port; Nothing means its output ended
            ' first, which fails the fixture.
            Assert.NotNull(p.StandardOutput.ReadLine()) ' its port, once registered
            Running(serial) = p
        End Sub

        Public Sub Unplug(ByVal serial As String)
            ' Input is closed, the process gets up to five seconds to exit, and its entry is
            ' removed whether or not it did.
            Running(serial).StandardInput.Close()
            Running(serial).WaitForExit(5000)
            Running.Remove(serial)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Keys are copied to a list first, because Unplug removes entries from the dictionary
            ' being walked.
            For Each serial As String In New List(Of String)(Running.Keys)
                Unplug(serial)
            Next
        End Sub
    End Class

    Public Sub New(ByVal sensors As Sensors)
        plugged = sensors
    End Sub

    ' frmMain, shown, once both sensors are on their channels. UI thread only.
    Private Shared Function Form() As frmMain
        ' WaitFor polls for up to 15 seconds until both serials sit on active channels.
        Dim f As frmMain = FormHost.MainForm()
        Assert.True(FormHost.WaitFor(Function() Channel(f, TC) >= 0 AndAlso Channel(f, RH) >= 0, 15000), "sensors not detected")
        Return f
    End Function

    ' The active channel that shows the sensor, or -1.
    Private Shared Function Channel(ByVal f As frmMain, ByVal serial As String) As Integer
        ' A channel counts only while Active, so an unplugged sensor whose serial is still set
        ' gives -1.
        Return Array.FindIndex(f.tcc, Function(c) c.Serial = serial AndAlso c.Active)
    End Function

    ''' <summary>
    ''' Nothing when the serial is not among USBSerialPorts, as after an unplug.
    ''' </summary>
    Private Shared Function Port(ByVal serial As String) As SerialPortData
        For Each spd As SerialPortData In USBSerialPorts
            If spd.Serial = serial Then Return spd
        Next
        Return Nothing
    End Function

    ' Ticks the poll timer until the sensor has answered (a humidity probe is asked one tick in
    ' four), then hands the reply to sp_DataReceived, as the port would.
    Private Shared Sub Poll(ByVal f As frmMain, ByVal serial As String)
        Dim sp As IO.Ports.SerialPort = Port(serial).SP
        ' Old bytes are dropped first so BytesToRead reflects only a reply to these ticks.
        sp.DiscardInBuffer()
        ' At most four ticks 150 ms apart; sp_DataReceived is called after them even if nothing
        ' arrived.
        For i As Integer = 1 To 4
            CallPrivate(f, "tmrXmit_Tick", f.tmrXmit, EventArgs.Empty)
            Thread.Sleep(150)
            If sp.BytesToRead > 0 Then Exit For
        Next
        CallPrivate(f, "sp_DataReceived", sp, Nothing)
    End Sub

    ' No offsets, no alarms, °F, no reading yet.
    Private Shared Sub Reset(ByVal f As frmMain, ByVal t As Integer)
        ' Zero offsets, disabled alarms and °F on the channel give the plain reading the device
        ' test compares against.
        TD(t).Offset.ProcValue = 0
        TD(t).Offset.AmbValue = 0
        TD(t).Offset.Units = "°F"
        TD(t).Alarm.Hi.Enable = False
        TD(t).Alarm.Lo.Enable = False
        TD(t).Alarm.Units = "°F"
        f.tcc(t).ProcUnits = "°F"
        f.tcc(t).AmbUnits = "°F"
        f.tcc(t).AmbValue = 0
    End Sub

    ' Tools > Configure on a channel, answered with a serial and OK.
    Private Shared Sub Configure(ByVal f As frmMain, ByVal channel As Integer, ByVal serial As String)
        ' Configure_TCC shows dlgConfigure for the channel; the queued answer picks the serial and
        ' presses OK.
        FormHost.WhenShown(Of dlgConfigure)(Sub(d)
                                                d.cboSerial.SelectedItem = serial
                                                d.OK_Button.PerformClick()
                                            End Sub)
        CallPrivate(f, "Configure_TCC", channel)
    End Sub

    <Fact>
    Public Sub DetectionPutsEachSensorOnItsChannelWithItsModelAndSerial()
        ' OnUi runs the body on the form's UI thread, which Form requires.
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          Dim t As Integer = Channel(f, TC), h As Integer = Channel(f, RH)
                          ' The channel shows "UTC-USB", while the port keeps the model "UTCUSB1"
                          ' the sensor was started with.
                          Assert.Equal("UTC-USB", f.tcc(t).UnitID)
                          Assert.Equal(TC, TD(t).Serial)
                          Assert.Equal("UTCUSB1", Port(TC).UnitID)
                          Assert.Equal("RH-USB", f.tcc(h).UnitID)
                          Assert.Equal(RH, TD(h).Serial)
                          ' A humidity sensor's channel gets %RH and shows a dewpoint.
                          Assert.Equal("%RH", f.tcc(h).ProcUnits)
                          Assert.True(f.tcc(h).ShowDewpoint)
                      End Sub)
    End Sub

    <Fact>
    Public Sub AnUnpluggedSensorLeavesItsChannelAndComesBackToIt()
        ' h is set in one UI call and read in two later ones, so it lives outside the lambdas.
        Dim h As Integer
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          h = Channel(f, RH)
                          ' The units are changed away from %RH so the replug check shows them set
                          ' again.
                          f.tcc(h).ProcUnits = "°F" ' a channel set up for a thermocouple
                      End Sub)
        ' The sensor is unplugged from the test thread; within 10 seconds channel h must turn
        ' inactive and the port must drop out of the list.
        plugged.Unplug(RH)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          Assert.True(FormHost.WaitFor(Function() Not f.tcc(h).Active AndAlso Port(RH) Is Nothing, 10000))
                      End Sub)
        ' The same model and serial come back; the sensor must land on channel h with its units
        ' back to %RH.
        plugged.PlugIn("RHUSB1", RH)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          Assert.Equal(h, Channel(f, RH))
                          Assert.Equal("%RH", f.tcc(h).ProcUnits)
                      End Sub)
    End Sub

    <Fact>
    Public Sub AReplyShowsInTheChannelsUnitsWithOffsetsAndAlarmsInTheirOwn()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          Dim t As Integer = Channel(f, TC), h As Integer = Channel(f, RH)
                          Try
                              ' Reset comes before the first poll so it reads plain °F values;
                              ' Finally resets again for the other tests.
                              Reset(f, t)
                              Poll(f, TC)
                              Dim procF As Decimal = f.tcc(t).ProcessValue, ambF As Decimal = f.tcc(t).AmbValue
                              ' Ranges rather than exact values, since readings vary: process 40
                              ' to 105 °F, ambient 70 to 80 °F.
                              Assert.InRange(procF, 40D, 105D)
                              Assert.InRange(ambF, 70D, 80D)

                              ' Offsets and alarms set in °F, the channel now in °C
                              f.tcc(t).ProcUnits = "°C"
                              f.tcc(t).AmbUnits = "°C"
                              ' The offsets stay in °F: 18 °F is 10 °C and -1.8 °F is -1 °C; e.g.
                              ' 77 °F becomes 25 °C, plus 10 gives 35, each checked within ±1.
                              TD(t).Offset.ProcValue = 18
                              TD(t).Offset.AmbValue = -1.8D
                              Poll(f, TC)
                              Dim procC As Decimal = f.tcc(t).ProcessValue
                              Assert.InRange(procC, (procF - 32) / 1.8D + 9, (procF - 32) / 1.8D + 11)
                              Assert.InRange(f.tcc(t).AmbValue, (ambF - 32) / 1.8D - 1.5D, (ambF - 32) / 1.8D - 0.5D)
                              ' No alarm is enabled, so neither value blinks.
                              Assert.False(f.tcc(t).BlinkProc)
                              Assert.False(f.tcc(t).BlinkAmb)

                              TD(t).Alarm.Hi.Enable = True
                              ' The Hi limit is set in °F 10 below the reading (procC turned back
                              ' to °F), so the reading is above it and blinks; e.g. procC 25 gives
                              ' 77 and a limit of 67.
                              TD(t).Alarm.Hi.Value = procC * 1.8D + 32 - 10
                              Poll(f, TC)
                              Assert.True(f.tcc(t).BlinkProc)
                              TD(t).Alarm.Hi.Enable = False
                              TD(t).Alarm.Lo.Enable = True
                              ' A Lo limit 10 below the reading does not blink; moved 10 above, it
                              ' does.
                              TD(t).Alarm.Lo.Value = procC * 1.8D + 32 - 10
                              Poll(f, TC)
                              Assert.False(f.tcc(t).BlinkProc)
                              TD(t).Alarm.Lo.Value = procC * 1.8D + 32 + 10
                              Poll(f, TC)
                              Assert.True(f.tcc(t).BlinkProc)

                              ' Ambient: 0 to 50 °C, in the channel's ambient units
                              Assert.True(CBool(CallPrivate(f, "GetABlinkState", 60D, t)))
                              Assert.True(CBool(CallPrivate(f, "GetABlinkState", -5D, t)))
                              ' In °F, 60 (about 15.6 °C) lies within 0 to 50 °C, so it no longer
                              ' blinks, while 60 and -5 in °C lay outside.
                              f.tcc(t).AmbUnits = "°F"
                              Assert.False(CBool(CallPrivate(f, "GetABlinkState", 60D, t)))

                              ' The humidity probe is read last, expecting 30 to 60 %RH.
                              Poll(f, RH)
                              Assert.InRange(f.tcc(h).ProcessValue, 30D, 60D)
                          Finally
                              Reset(f, t)
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub ConfigureMovesTheSensorToAnotherChannelWithItsDecimals()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          ' TD is cloned and copied back in Finally, then PutSettings is called
                          ' with the restored values.
                          Dim saved() As TcData = CType(TD.Clone, TcData())
                          Dim t As Integer = Channel(f, TC)
                          ' The target is the first channel with an empty serial.
                          Dim target As Integer = Array.FindIndex(TD, Function(d) d.Serial = "")
                          Dim reading As Decimal = f.tcc(t).ProcessValue
                          ' DPlaces starts at 0 so the later poll shows the sensor's reply setting
                          ' it to 1.
                          f.tcc(target).DPlaces = 0 ' as a sensor without decimals left it
                          Try
                              Configure(f, target, TC)
                              Assert.Equal(TC, TD(target).Serial)
                              Assert.Equal("UTC-USB", f.tcc(target).UnitID)
                              ' The reading moves with the sensor at once, before any poll, and
                              ' the old channel is emptied and renamed "Untitled...".
                              Assert.Equal(reading, f.tcc(target).ProcessValue)
                              Assert.Equal("", TD(t).Serial)
                              Assert.Equal("Untitled...", f.tcc(t).Description)

                              Poll(f, TC)
                              Assert.Equal(target, Channel(f, TC))
                              Assert.Equal(1, f.tcc(target).DPlaces)
                          Finally
                              ' The sensor is moved back, TD restored, and a poll gives the first
                              ' channel a reading again.
                              Configure(f, t, TC)
                              Array.Copy(saved, TD, 12)
                              PutSettings()
                              Poll(f, TC)
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub AdvancedSettingsFromConfigureReachTheSensor()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = Form()
                          Dim spd As SerialPortData = Port(TC)
                          Dim t As Integer = Channel(f, TC)
                          ' dlgAdvanced is answered from within dlgConfigure's answer, so it is
                          ' queued before btnAdvanced opens it; Configure is then cancelled, yet
                          ' the channel shows J, so the advanced OK takes effect on its own.
                          FormHost.WhenShown(Of dlgConfigure)(Sub(d)
                                                                  FormHost.WhenShown(Of dlgAdvanced)(Sub(a)
                                                                                                         a.cboTCType.SelectedItem = "J"
                                                                                                         a.updnIIRFilter.Value = 12
                                                                                                         a.updnMAFilter.Value = 6
                                                                                                         a.OK_Button.PerformClick()
                                                                                                     End Sub)
                                                                  d.btnAdvanced.PerformClick()
                                                                  d.Cancel_Button.PerformClick()
                                                              End Sub)
                          CallPrivate(f, "Configure_TCC", t)
                          Assert.Equal("J", f.tcc(t).UnitSensor)

                          ' Polling stops and 100 ms pass so no poll reply mixes with the
                          ' parameter answers, and leftover bytes are dropped.
                          f.tmrXmit.Stop()
                          Thread.Sleep(100)
                          spd.SP.DiscardInBuffer()
                          ' get_unit_param returns the value text the sensor reports for each
                          ' name: J, 12 and 6 as set.
                          Assert.Equal("J", CallPrivate(f, "get_unit_param", spd, "TCTYPE"))
                          Assert.Equal("12", CallPrivate(f, "get_unit_param", spd, "IFILTER"))
                          Assert.Equal("6", CallPrivate(f, "get_unit_param", spd, "MFILTER"))
                          f.tmrXmit.Start()
                      End Sub)
    End Sub

    ''' <summary>
    ''' libc calls that open a pseudo-terminal pair: the SerialPort opens the other end, and the
    ''' test writes replies on this one.
    ''' </summary>
    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr

    <Fact>
    Public Sub AParameterReplyAfterAnotherOrWithoutItsPromptGivesItsValue()
        ' A port on a terminal whose other side this test answers from
        Dim master As Integer = posix_openpt(&H102) ' O_RDWR | O_NOCTTY
        ' grantpt and unlockpt must come before the other end can be opened; their results are not
        ' checked.
        grantpt(master)
        unlockpt(master)
        ' ptsname gives the path of the other end, which becomes the SerialPort's port name.
        Dim spd As New SerialPortData With {.SP = New IO.Ports.SerialPort(Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(master)))}
        spd.SP.Open()
        ' Bytes written to this stream reach the SerialPort as if a device had replied.
        Dim answer As New Mono.Unix.UnixStream(master)
        Try
            FormHost.OnUi(Sub()
                              Dim f As frmMain = FormHost.MainForm()
                              ' The first reply carries a leftover reading and ">" prompts around
                              ' the parameter line, the second only the parameter line; both must
                              ' give "3".
                              For Each reply As String In {"72.5" & vbCr & ">IFILTER = 3" & vbCr & ">", "IFILTER = 3"}
                                  Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply)
                                  answer.Write(bytes, 0, bytes.Length)
                                  ' 100 ms lets the bytes reach the port before get_unit_param
                                  ' reads them.
                                  Thread.Sleep(100)
                                  Assert.Equal("3", CallPrivate(f, "get_unit_param", spd, "IFILTER"))
                              Next
                          End Sub)
        Finally
            spd.SP.Close()
            answer.Close()
        End Try
    End Sub

    ' True while this process holds the terminal open
    Private Shared Function HeldOpen(ByVal terminal As String) As Boolean
        ' Each entry in /proc/self/fd links to what that descriptor has open; a descriptor closed
        ' during the loop makes ReadLink throw, which is ignored.
        For Each fd As String In Directory.GetFiles("/proc/self/fd")
            Try
                If Mono.Unix.UnixPath.ReadLink(fd) = terminal Then Return True
            Catch ex As Exception
                ' closed meanwhile
            End Try
        Next
        Return False
    End Function

    <Fact>
    Public Sub ASensorThatDoesNotAnswerIsProbedAndLetGo()
        Const silent As String = "TC7003"
        ' The form comes up with the two usual sensors detected before the third is plugged in.
        FormHost.OnUi(Sub() Form())
        plugged.PlugIn("USBTCK1", silent)
        Dim pid As Integer = plugged.Running(silent).Id
        ' SIGSTOP freezes the new sensor so it never answers; SIGCONT in Finally resumes it so
        ' Unplug can end it.
        Process.Start("kill", "-STOP " & pid).WaitForExit() ' before the watcher reports it
        Try
            ' The rescan's FindDevice gives up on it (Mono: ReadExisting times out, see GetUSBSerialPorts)
            FormHost.OnUi(Sub()
                              Dim f As frmMain = FormHost.MainForm()
                              ' The device link's target is the terminal to look for among this
                              ' process's open descriptors.
                              Dim terminal As String = Mono.Unix.UnixPath.ReadLink("/dev/ttyUSB-" & silent)
                              Dim probed As Boolean = False
                              ' A 20 ms forms timer samples whether the terminal is open while
                              ' WaitFor waits; once seen, probed stays True.
                              Dim look As New Windows.Forms.Timer With {.Interval = 20}
                              AddHandler look.Tick, Sub() probed = probed OrElse HeldOpen(terminal)
                              look.Start()
                              ' The port must not appear within 10 seconds, so WaitFor returns
                              ' False.
                              Assert.False(FormHost.WaitFor(Function() Port(silent) IsNot Nothing, 10000))
                              look.Dispose()
                              Assert.True(probed, "its port was opened")
                              Assert.False(HeldOpen(terminal), "and let go")
                              Assert.Equal(-1, Channel(f, silent))
                              ' SpEventsOk must still be True after the failed probe.
                              Assert.True(f.SpEventsOk)
                          End Sub)
        Finally
            Process.Start("kill", "-CONT " & pid).WaitForExit()
            plugged.Unplug(silent)
        End Try
    End Sub

End Class
