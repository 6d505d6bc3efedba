''' <summary>
''' Settings kept between runs, the channel commands of the Channels menu and the channel's own menu,
''' the Help menu and the fatal error dialog, through frmMain as the program makes it.
''' </summary>
Public Class ProgramTests

    <Fact>
    Public Sub SettingsSurvivePutAndGet()
        ' The entries held before the test are put back in the Finally block, which then calls
        ' PutSettings again so the stored settings end as they began.
        Dim savedTD As TcData = TD(3)
        Dim savedDS As ChartDataSource = ChartDS(4)
        Dim savedAxis As AxisData = LeftAxis
        Try
            ' Values go into nested members of several kinds (alarm, offset, chart colour, axis
            ' limits, log interval), so one round trip checks that each is written and read back;
            ' 350.5 and -1.5 check that fractional and negative decimals survive.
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
            LogInterval = 5
            PutSettings()
            ' As saved, indented, then as written without whitespace between elements
            For Each compact As Boolean In {False, True}
                ' On the second pass the stored Settings value is reparsed and written back with
                ' formatting disabled, so GetSettings must read elements with no whitespace
                ' between them as well as the indented form PutSettings wrote.
                If compact Then
                    ' The key is opened writable (second argument True) so the compacted XML can
                    ' replace the value in place.
                    Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ZENTATOR Central\MeldeVel", True)
                        key.SetValue("Settings", Xml.Linq.XDocument.Parse(CStr(key.GetValue("Settings"))).ToString(Xml.Linq.SaveOptions.DisableFormatting))
                    End Using
                End If
                ' Fresh objects replace the entries before reading, so each assertion below can
                ' pass only if GetSettings filled the value from storage rather than leaving the
                ' earlier one.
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
                Assert.Equal(5, LogInterval)
            Next
        Finally
            TD(3) = savedTD
            ChartDS(4) = savedDS
            LeftAxis = savedAxis
            ' LogInterval is put to 1 rather than to a value saved before the test.
            LogInterval = 1
            PutSettings()
        End Try
    End Sub

    <Fact>
    Public Sub ConfigureAxesAppliesAndKeepsTheNewLimits()
        ' btnChartAxes opens the dialog, and everything done in it happens in its Shown handler,
        ' which has run and closed the dialog by the time the click returns here.
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          Dim saved As AxisData = LeftAxis
                          ' The handler fires only if the button shows this default instance from
                          ' My.Forms.
                          Dim dialog As dlgConfigureChart = MeldeVel.My.MyProject.Forms.dlgConfigureChart
                          ' failure, stayed and kept carry what the handler saw out to the
                          ' assertions after the dialog has closed.
                          Dim failure As Exception = Nothing, stayed As Boolean, kept As Integer
                          Dim enter As EventHandler = Sub(s, e)
                                                          ' An emptied box keeps the dialog open with nothing stored
                                                          dialog.txtLeftAxisMax.Text = "150"
                                                          ' With the right maximum blank, the first OK must
                                                          ' neither throw, close the dialog nor change
                                                          ' LeftAxis.Max, even though the left maximum already
                                                          ' reads 150.
                                                          dialog.txtRightAxisMax.Text = ""
                                                          Try
                                                              dialog.OK_Button.PerformClick()
                                                          Catch ex As Exception
                                                              failure = ex
                                                          End Try
                                                          stayed = dialog.Visible
                                                          kept = LeftAxis.Max
                                                          ' The right maximum is refilled from RightAxis so
                                                          ' the second OK passes and closes the dialog with
                                                          ' left limits -20 to 150 and title Kiln.
                                                          dialog.txtRightAxisMax.Text = RightAxis.Max.ToString
                                                          dialog.txtLeftAxisMin.Text = "-20"
                                                          dialog.txtLeftAxisTitle.Text = "Kiln"
                                                          dialog.OK_Button.PerformClick()
                                                      End Sub
                          AddHandler dialog.Shown, enter
                          Try
                              ' Tab 1 is selected before the click and tab 0 restored in Finally,
                              ' so later tests find the form on its first tab.
                              f.TabControl1.SelectedIndex = 1
                              f.btnChartAxes.PerformClick()
                              Assert.Null(failure)
                              Assert.True(stayed)
                              ' kept must equal the Max held before the dialog opened, showing the
                              ' rejected OK stored nothing.
                              Assert.Equal(saved.Max, kept)
                              ' The chart's primary Y axis holds the applied limits as doubles,
                              ' hence -20.0 and 150.0.
                              Dim axis = f.ncChart.Axis(Nevron.Chart.StandardAxis.PrimaryY)
                              Assert.Equal(-20.0, axis.Min)
                              Assert.Equal(150.0, axis.Max)
                              Assert.Equal("Kiln", axis.Title)
                              ' Resetting LeftAxis and reading settings back shows that OK also
                              ' saved the new maximum, not only applied it to the chart.
                              LeftAxis = New AxisData
                              GetSettings()
                              Assert.Equal(150, LeftAxis.Max)
                          Finally
                              ' The dialog is a shared default instance, so a handler left
                              ' attached would type into it whenever another test opens it.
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
                          ' The Active flags of all 12 channel controls are saved and only
                          ' channels 0 and 4 are made active, so hiding inactive channels has a
                          ' known outcome.
                          Dim active(11) As Boolean
                          For i As Integer = 0 To 11
                              active(i) = f.tcc(i).Active
                              f.tcc(i).Active = (i = 0 OrElse i = 4)
                          Next
                          Try
                              ' The channel's own menu hides the channel it was opened on. Mono sets the
                              ' menu's SourceControl only on a real right-click, as here.
                              CallPrivate(f.cmsChannel, "SetSourceControl", f.tcc(4))
                              ' The menu is shown on channel 4 before cmsHide is clicked, as a
                              ' user would, and closed afterwards so it does not stay open for
                              ' later steps.
                              f.cmsChannel.Show(f.tcc(4), New Point(5, 5))
                              f.cmsHide.PerformClick()
                              f.cmsChannel.Close()
                              Assert.False(f.tcc(4).Visible)
                              Assert.True(TD(4).Hide)
                              Assert.True(f.tcc(0).Visible)

                              ' mtsHideAll hides the channels that are not active: 0 stays visible
                              ' while 1 and 11 are hidden and flagged in TD.
                              f.mtsHideAll.PerformClick()
                              Assert.True(f.tcc(0).Visible)
                              Assert.False(f.tcc(1).Visible)
                              Assert.True(TD(11).Hide)

                              ' mtsShowAll must undo both kinds of hiding, so every channel 0 to
                              ' 11 is visible again with TD(i).Hide cleared.
                              f.mtsShowAll.PerformClick()
                              For i As Integer = 0 To 11
                                  Assert.True(f.tcc(i).Visible)
                                  Assert.False(TD(i).Hide)
                              Next
                          Finally
                              ' Only the Active flags are restored; when the asserts pass,
                              ' mtsShowAll has already made every channel visible again.
                              For i As Integer = 0 To 11
                                  f.tcc(i).Active = active(i)
                              Next
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub IecColourCodeChangesTheChannelsStripsAndIsKept()
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          ' Channel 7's sensor type is saved and set to K, whose strip differs
                          ' between the two codes: yellow under ANSI, green under IEC.
                          Dim sensor As String = f.tcc(7).UnitSensor
                          ' The strip is found by name inside the channel control, searching
                          ' nested children (second argument True).
                          Dim strip As Label = CType(f.tcc(7).Controls.Find("lblTCColor", True)(0), Label)
                          Try
                              f.tcc(7).UnitSensor = "K"
                              f.mtsColorANSI.PerformClick()
                              Assert.Equal(Color.Yellow, strip.BackColor)

                              f.mtsColorIEC.PerformClick()
                              ' IEC is stored as TCColorCode 1; clearing it to 0 and calling
                              ' GetSettings shows the choice was saved, not only applied.
                              Assert.Equal(1, TCColorCode)
                              Assert.Equal(Color.Green, strip.BackColor)
                              TCColorCode = 0
                              GetSettings()
                              Assert.Equal(1, TCColorCode)
                          Finally
                              ' ANSI is clicked again so later tests see ANSI colours.
                              f.mtsColorANSI.PerformClick()
                              f.tcc(7).UnitSensor = sensor
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowKeepsTheUnitsTheUserChose()
        ' A form of its own on its own thread is used because the last Close really closes the
        ' window, which the shared form from MainForm must not suffer.
        FormHost.OnOwnForm(Sub(f)
                               ' Picking °C from the channel 3 units label's context menu sets the
                               ' units the test later expects in the stored settings.
                               Dim units As Label = CType(f.tcc(3).Controls.Find("lblProcUnits", True)(0), Label)
                               For Each item As ToolStripItem In units.ContextMenuStrip.Items
                                   If item.Text = "°C" Then item.PerformClick()
                               Next
                               ' Unsaved data: Cancel, or Yes and then Cancel in the save dialog, keeps the window working
                               f.ChangesMade = True
                               ' WhenShown is armed before Close because the prompt is modal:
                               ' Close returns only after the timer has found the prompt titled
                               ' MeldeVel and clicked its Cancel button.
                               FormHost.WhenShown(Of Form)(Sub(d) CType(d.CancelButton, Button).PerformClick(), "MeldeVel")
                               f.Close()
                               ' Yes (the prompt's AcceptButton) opens a Save As dialog, so its
                               ' answer is armed inside the first answer, before Yes is clicked,
                               ' and cancels it.
                               FormHost.WhenShown(Of Form)(Sub(d)
                                                               FormHost.WhenShown(Of Form)(Sub(s) CType(s.CancelButton, Button).PerformClick(), "Save As")
                                                               CType(d.AcceptButton, Button).PerformClick()
                                                           End Sub, "MeldeVel")
                               f.Close()
                               ' After both cancels the form must still be open with its events
                               ' and controls intact.
                               Assert.True(f.Visible)
                               Assert.True(f.SpEventsOk)
                               Assert.True(f.ControlsLoaded)
                               ' With ChangesMade cleared, Close raises no prompt and closes the
                               ' form, and the assertion below expects the chosen units to have
                               ' been saved by it.
                               f.ChangesMade = False
                               f.Close()
                               ' ProcUnits is blanked so that °C after GetSettings can only come
                               ' from what closing wrote; °F is then put back and saved for later
                               ' tests.
                               TD(3).ProcUnits = ""
                               GetSettings()
                               Assert.Equal("°C", TD(3).ProcUnits)
                               TD(3).ProcUnits = "°F"
                               PutSettings()
                           End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheManualAndTheServicePageInTheBrowser()
        ' opened is filled on the UI thread and checked afterwards on the test thread.
        Dim opened() As String = Nothing
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.MainForm()
                          ' Both Help items are clicked inside BrowserLog, which returns one line
                          ' per browser launch.
                          opened = FormHost.BrowserLog(Sub()
                                                           f.TJUSBToolStripMenuItem.PerformClick()
                                                           f.mtsOnline.PerformClick()
                                                       End Sub)
                      End Sub)
        ' Sorting makes the comparison independent of which launch wrote its line first.
        Array.Sort(opened)
        Assert.Equal(New String() {"iexplore.exe http://www.vendor.example/cservice/contactus.html", _
                                   "iexplore.exe http://www.vendor.example/manuals/manualpdf/M4707.pdf"}, opened)
    End Sub

    <Fact>
    Public Sub FatalErrorDialogShowsTheExceptionAndOkClosesIt()
        ' The exception is made first so its ToString can be compared with what the dialog
        ' displays.
        Dim problem As New InvalidOperationException("The port went away")
        FormHost.OnUi(Sub()
                          ' The form as FatalExceptionDialog.Show builds it; Show itself would end the runner
                          Dim dialog As Object = Activator.CreateInstance(GetType(FatalError.FatalExceptionDialog), _
                              Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Object() {problem}, Nothing)
                          ' Using disposes the built form after ShowDialog, since the dialog's own
                          ' Show is not called to do it.
                          Using form As Form = CType(dialog, FatalError.FatalExceptionDialog).Form
                              Dim text As TextBox = Nothing
                              ' The text box and button are taken by position in the first child
                              ' container (child 1 and child 2), so a change in control order
                              ' breaks this test.
                              FormHost.WhenShown(Of Form)(Sub(d)
                                                              text = CType(d.Controls(0).Controls(1), TextBox)
                                                              CType(d.Controls(0).Controls(2), Button).PerformClick()
                                                          End Sub, "Fatal Error")
                              ' ShowDialog returns only after the answer clicked the button, so
                              ' the OK result and the hidden form show that the button closes the
                              ' dialog with OK.
                              Assert.Equal(DialogResult.OK, form.ShowDialog())
                              Assert.False(form.Visible)
                              Assert.Equal(problem.ToString, text.Text)
                          End Using
                      End Sub)
    End Sub

End Class
