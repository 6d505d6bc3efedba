Imports System.ComponentModel
Imports System.Threading
Imports ZENTATOR_Control.lib
Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ' The log table

    ' Changes flag

    Private d() As Single

#End Region

#Region " Controls "

#End Region

#Region " Form Event Functions "

    ' Handles Track Cursor click
    Private Sub mtsTrackCursor_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                    Handles mtsTrackCursor.Click

        ' Floating and tracking cursors are exclusive, and the main menu and context menu checks
        ' are kept in step. Turning tracking off also clears the cursor status.
        If mtsTrackCursor.Checked Then
            ' Track cursor is currently checked - uncheck it
            mtsTrackCursor.Checked = False
            cmsTrackCursor.Checked = False
            TrackingDataCursor(False)
            ClearCursorStatus()
        Else
            ' Track cursor is currently unchecked (or unknown)
            mtsFloatCursor.Checked = False
            cmsFloatCursor.Checked = False
            cmsTrackCursor.Checked = True
            mtsTrackCursor.Checked = True
            TrackingDataCursor(True)
            lblChannel.Text = cbomtsTrackCursor.SelectedItem
        End If
        
    End Sub

    ' handles case where track to changes value
    Private Sub cbomtsTrackCursor_TextChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                             Handles cbomtsTrackCursor.TextChanged

    End Sub

    ' Handles Show Line settings button click
    Private Sub mtsLineOptions_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                    Handles cmsLineOptions.Click, _
                                            mtsLineOptions.Click
        ' Displays the line options dialog
        Dim r As DialogResult
        Dim i, x As Integer

        ' Display line options dialog
        r = dlgLines.ShowDialog
        x = 0

        If r = Windows.Forms.DialogResult.OK Then
            ' OK button clicked - update settings

            ' Write new settings
            For i = 0 To 11
                ' ncLine is packed. x advances only for enabled channels, and an extra line
                ' follows when ambient is included. Example: with channels 0 and 2 enabled and
                ' ambient on channel 0, ncLine(0) is channel 0 process, ncLine(1) is channel 0
                ' ambient and ncLine(2) is channel 2 process. This order must match the order in
                ' which the lines were created.
                If ChartDS(i).Enabled Then

                    ' If enabled, show line
                    ncLine(x).Visible = ChartDS(i).Visible
                    ncLine(x).BorderStyle.Color = Color.FromArgb(ChartDS(i).ProcColor)
                    x += 1
                    ' The ambient line takes the channel's Visible setting; it has none of its
                    ' own.
                    If ChartDS(i).IncludeAmbient Then
                        ' If ambient, show line
                        ncLine(x).Visible = ChartDS(i).Visible
                        ncLine(x).BorderStyle.Color = Color.FromArgb(ChartDS(i).AmbColor)
                        x += 1
                    End If

                End If
            Next

            ' Update legends and refresh chart
            UpdateLegends()
            ncControl.Refresh()

        End If

    End Sub

    ' Handles Data Log menu option
    Private Sub mtsDataLog_DropDownOpening(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) _
                                          Handles mtsDataLog.DropDownOpening

        ' Tab index 2 is the data log. mtsGoToDataLog uses the same index, so moving that tab
        ' affects both.
        If TabControl1.SelectedIndex = 2 Then
            ' Currently displaying the data log
            Me.mtsGoToDataLog.Enabled = False
            Me.mtsAutoScroll.Enabled = True
            Me.mtsAdjustColumns.Enabled = True
        Else
            ' Currently not displaying data log
            Me.mtsGoToDataLog.Enabled = True
            Me.mtsAutoScroll.Enabled = False
            Me.mtsAdjustColumns.Enabled = False
        End If

    End Sub

    ' Handles Go To Data Log click
    Private Sub mtsGoToDataLog_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                    Handles mtsGoToDataLog.Click

        TabControl1.SelectedTab = TabControl1.TabPages.Item(2)

    End Sub

    ' Handles Auto Scroll click
    Private Sub mtsAutoScroll_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                   Handles mtsAutoScroll.Click

        ' Handles clicking the auto scroll button

        If chkAutoScroll.Checked Then
            ' Auto scroll currently checked - clear it

            chkAutoScroll.Checked = False

        Else
            ' Not currently checked

            chkAutoScroll.Checked = True

        End If

    End Sub

    ' Handles Adjust Columns click
    Private Sub mtsAdjustColumns_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                      Handles mtsAdjustColumns.Click

        ' Handles clicking the adjust columns button

        AutoFitCols()

    End Sub

    ' Handles the Tools menu opening
    Private Sub mtsTools_DropDownOpening(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                        Handles mtsTools.DropDownOpening

        ' Handles the tools menu being opened - sets config to 1st item
        cbomtsConfigure.SelectedIndex = 0

    End Sub

    ' Handles configure clicked
    Private Sub cbomtsConfigure_DropDownClosed(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                              Handles cbomtsConfigure.DropDownClosed

        ' The selected combo index is passed as the channel number, so the items must be listed in
        ' tcc order.
        Dim index As Integer

        ' Saves selected configuration
        index = cbomtsConfigure.SelectedIndex

        ' Collapse menu tree
        mtsTools.HideDropDown()

        ' Display add sensor menu
        mtsTools.ShowDropDown()

        ' Configure selected tcc
        Configure_TCC(index)

    End Sub

    ' Handles TJ click
    Private Sub TJUSBToolStripMenuItem_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) _
                                            Handles TJUSBToolStripMenuItem.Click

        ' Display the instructions for a TJ
        Try
            ' A missing browser or a failed launch shows the exception message rather than ending
            ' the program.
            Process.Start("iexplore.exe", "http://www.vendor.example/manuals/manualpdf/M4707.pdf")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ' Handles TC click
    Private Sub TCUSBToolStripMenuItem_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs)
        ' Display the instructions for a TC
        Try
            Process.Start("iexplore.exe", "http://www.vendor.example/manuals/manualpdf/M4736.pdf")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ' Handles Online Service Center
    Private Sub mtsOnline_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                               Handles mtsOnline.Click

        ' Navigates to the vendor's contact page
        Try
            Process.Start("iexplore.exe", "http://www.vendor.example/cservice/contactus.html")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ' Handles Phone Support
    Private Sub mtsPhone_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                              Handles mtsPhone.Click

        Dim msg As String
        Dim m1, m2, m3 As String

        m1 = "Sample Instruments, Inc." & vbCrLf & vbCrLf
        m2 = "1-800-555-0100 USA & Canada" & vbCrLf & vbCrLf
        m3 = "1-800-555-0199, International"
        msg = m1 & m2 & m3
        MsgBox(msg, MsgBoxStyle.Information, "Phone Support")

    End Sub

    ' Handles about button click
    Private Sub mtsAbout_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                              Handles mtsAbout.Click

        ' Opens the about box form

        AboutBox1.ShowDialog()

    End Sub

    ' Handles configure context menu click
    Private Sub cmsConfigure_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                  Handles cmsConfigure.Click

        ' Handles the add sensor context menu item click

        Configure_TCC(cmsChannel.SourceControl.TabIndex)

    End Sub

    ' Handles hide context menu click
    Private Sub cmsHide_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                             Handles cmsHide.Click

        ' The channel control's TabIndex is used as its slot in tcc and TD, so each control's
        ' TabIndex must equal its array position (0 to 11). cmsConfigure relies on the same rule.
        Dim index As Integer

        ' Handles hide selected context menu item click

        ' Get index
        index = cmsChannel.SourceControl.TabIndex

        ' Hide the selected channel
        tcc(index).Visible = False

        ' Mark as Hidden
        TD(index).Hide = True

        ' Save settings
        PutSettings()

    End Sub

    ' Handles hide all inactive clicked
    Private Sub cmsHideAll_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                Handles cmsHideAll.Click

        ' Hides all inactive channels
        HideInactiveChannels()

    End Sub

    ' Handles show all context menu click
    Private Sub cmsShowAll_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                Handles cmsShowAll.Click

        ' Shows all channels
        ShowAllChannels()

    End Sub

    ' Handles Chart Menu closed
    Private Sub cmsChart_Closed(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) _
                                Handles cmsChart.Closed

        ' LineIndex is stored even when nothing is selected (-1). The label changes only while
        ' tracking is on.
        LineIndex = cbocmsTrackCursor.SelectedIndex

        If cmsTrackCursor.Checked And LineIndex <> -1 Then

            lblChannel.Text = cbocmsTrackCursor.SelectedItem

        End If


    End Sub

    ' Handles Chart Menu opening
    Private Sub cmsChart_Opening(ByVal sender As System.Object, _
                                 ByVal e As System.ComponentModel.CancelEventArgs) _
                                Handles cmsChart.Opening


        Dim channel As String
        Dim data As Boolean = False
        Dim i As Integer

        channel = ""
        cbocmsTrackCursor.Items.Clear()
        ' There is one combo item per chart series, in series order, so combo index i matches
        ' ncLine(i). ncLine must have an entry for every series.
        For i = 0 To ncChart.Series.Count - 1
            ' The ControlNo tag holds the zero-based channel number and is shown one-based, so "2"
            ' gives "3-" followed by the ProcAmb tag.
            channel = (Val(ncLine(i).Tags(AttributeTag.ControlNo)) + 1).ToString
            cbocmsTrackCursor.Items.Add(channel + "-" + ncLine(i).Tags(AttributeTag.ProcAmb))
            data = True
        Next

        ' With no series the track cursor item is disabled, since there is no line to follow.
        If data Then           'Check for prior cursor

            cmsTrackCursor.Enabled = True

            ' LineIndex is kept from the last close, so the previously tracked line is selected
            ' again while it still exists. Otherwise the first line is selected.
            If LineIndex > -1 And LineIndex < cbocmsTrackCursor.Items.Count Then
                cbocmsTrackCursor.SelectedIndex = LineIndex
            Else
                cbocmsTrackCursor.SelectedIndex = 0
            End If

        Else

            cmsTrackCursor.Enabled = False

        End If

    End Sub

    ' Handles situation when tracking cursor Value changes
    Private Sub cbocmsTrackCursor_TextChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                             Handles cbocmsTrackCursor.TextChanged

        ' Nothing to do here

    End Sub

    ' Handles Button Click of cmsChart Tracking Cursor line
    Private Sub cmsTrackCursor_click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles cmsTrackCursor.Click

        If mtsTrackCursor.Checked Then
            ' Track cursor is currently checked - uncheck it
            mtsTrackCursor.Checked = False
            cmsTrackCursor.Checked = False
            TrackingDataCursor(False)
            ClearCursorStatus()
        Else
            ' Track cursor is currently unchecked (or unknown)
            mtsFloatCursor.Checked = False
            cmsFloatCursor.Checked = False
            cmsTrackCursor.Checked = True
            mtsTrackCursor.Checked = True
            TrackingDataCursor(True)
            ' The label is taken from the context-menu combo here, while the main-menu handler
            ' uses cbomtsTrackCursor.
            lblChannel.Text = cbocmsTrackCursor.SelectedItem
        End If

    End Sub

    ' Handles clear button click
    Private Sub btnChartClear_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnLogClear.Click, _
                                            btnChartClear.Click

        Dim Res As MsgBoxResult

        ' Tracking and logging are stopped before the prompt, so Cancel still leaves them stopped;
        ' only the clearing is skipped.
        mtsTrackCursor.Checked = False
        cmsTrackCursor.Checked = False
        TrackingDataCursor(False)
        ClearCursorStatus()
        StopDataLog()
        ' The prompt appears only when ChangesMade is set and NoDataPoints is False.
        If ChangesMade And NoDataPoints = False Then

            Res = MsgBox("Do you want to save changes to existing data?", _
                      MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, Nothing)

            Select Case Res

                Case MsgBoxResult.Yes

                    ' Yes saves through the Save menu handler and then goes on to clear.
                    mtsSave.PerformClick()

                Case MsgBoxResult.No

                Case MsgBoxResult.Cancel

                    Exit Sub

            End Select

        End If

        ClearChart()
        tblData.Rows.Clear()
        txtCLegend.Clear()
        txtLogLegend.Clear()
        ' After clearing, both flags describe an empty, unchanged log, so the next clear or start
        ' asks nothing.
        NoDataPoints = True
        ChangesMade = False

    End Sub

    ' Handles start stop button click
    Private Sub btnChartSS_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                Handles btnChartSS.Click

        ' Handles clicking the start / stop button

        Dim Res As Windows.Forms.DialogResult

        ' Nothing can be logged before the chart is loaded.
        If ChartLoaded = False Then

            Exit Sub

        End If

        ' The button caption is the running state: "Start" means logging is stopped. Changing the
        ' caption text changes this test.
        If btnChartSS.Text = "Start" Then

            ' Start button -will start at beginning
            If ChangesMade Then

                Res = MsgBox("Do you want to save changes to existing data?", _
                                   MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, Nothing)

                Select Case Res

                    Case MsgBoxResult.Yes

                        mtsSave.PerformClick()

                    Case MsgBoxResult.No

                    Case MsgBoxResult.Cancel

                        Exit Sub

                End Select

            End If

            ' After Yes or No, the start dialog still decides whether logging begins.
            Res = dlgStartLog.ShowDialog

            If Res = System.Windows.Forms.DialogResult.OK Then
                StartDataLog()

            End If

        Else
            StopDataLog()

        End If

    End Sub

    ' Handles stop start button
    Private Sub btnLogSS_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                              Handles btnLogSS.Click

        ' Handles clicking the start / stop button

        Dim Res As Windows.Forms.DialogResult

        If ChartLoaded = False Then

            Exit Sub

        End If

        ' As with the chart button, the caption "Start" is the stopped state.
        If btnLogSS.Text = "Start" Then

            ' Start button - will start at beginning

            If ChangesMade Then

                Res = MsgBox("Do you want to save changes to existing data?", _
                                   MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, Nothing)

                Select Case Res

                    Case MsgBoxResult.Yes

                        mtsSave.PerformClick()

                    Case MsgBoxResult.No

                    Case MsgBoxResult.Cancel

                        Exit Sub

                End Select

            End If

            Res = dlgStartLog.ShowDialog

            If Res = System.Windows.Forms.DialogResult.OK Then
                StartDataLog()
            End If

        Else
            StopDataLog()

        End If

    End Sub

    ' Handles chkAutoScroll clicked
    Private Sub chkAutoScroll_CheckedChanged(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) _
                                              Handles chkAutoScroll.CheckedChanged

        ' Handles clicking the auto scroll button

        If chkAutoScroll.Checked Then
            ' Auto scroll checked

            mtsAutoScroll.Checked = True
            DataGridView1.FirstDisplayedScrollingRowIndex = _
            DataGridView1.Rows.Count - 1

        Else
            ' Auto scroll not checked

            mtsAutoScroll.Checked = False

        End If

    End Sub

    ' Handles adjust columns button
    Private Sub btnLogAdjust_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles btnLogAdjust.Click

        ' Handles clicking the adjust columns button

        AutoFitCols()

    End Sub

#End Region

#Region " Other Functions "

    ' purpose of subroutine is to allow changes apply tcc channel
    Private Sub Configure_TCC(ByVal Index As Integer)

        Dim Found2, Found As Boolean
        Dim ii As Integer
        Dim NewDesc, SerialNum As String
        Dim OldAmb As Decimal
        Dim OldDesc As String
        Dim OldProc As Decimal
        Dim OldSerial As String
        Dim res As System.Windows.Forms.DialogResult
        Dim usp As modRegistry.SerialPortData
        Dim NewTD, OldTD As TcData


        ' TD(Index) is read again after the dialog as the new settings, so the previous entry is
        ' taken here for moving the old unit to another channel.
        OldTD = TD(Index)

        ' Saves existing serial number
        OldSerial = tcc(Index).Serial
        OldDesc = tcc(Index).Description
        OldProc = tcc(Index).ProcessValue
        OldAmb = tcc(Index).AmbValue

        ' Used to remove too hot/cold when reconfigure
        EditChannel = Index

        ' Launches the configure form dialog
        res = dlgConfigure.ShowDialog()

        ' DialogResult.Cancel and MsgBoxResult.Cancel both have the value 2, so this test detects
        ' the Cancel button of dlgConfigure.
        If res = Microsoft.VisualBasic.MsgBoxResult.Cancel Then
            ' On cancel the channel is found again by the serial left selected in the dialog. The
            ' loop below reuses the Index parameter, so afterwards Index names that channel rather
            ' than the one passed in.
            SerialNum = CStr(dlgConfigure.cboSerial.SelectedItem)

            ' Cancel option selected
            For Index = 0 To 11
                If tcc(Index).Serial = SerialNum Then
                    Exit For
                End If
            Next

            ' Restores the Channel Types
            For Each usp In USBSerialPorts
                If usp.Serial = SerialNum Then
                    tcc(Index).UnitSensor = usp.UnitSensor
                    Exit For
                End If
            Next

            Exit Sub

        End If

        ' Save changes
        PutSettings()
        NewTD = TD(Index)
        SerialNum = TD(Index).Serial
        NewDesc = TD(Index).Description

        ' An empty serial means the unit was removed from this channel. Both searches below are
        ' skipped for an empty serial, so no swap takes place.
        If SerialNum = "" Then
            ' A channel has been removed. Reset the existing entry.
            tcc(Index).Serial = ""
            tcc(Index).Description = "Untitled..."   ' Sets description to nothing
            tcc(Index).Reset() ' Reset to default values
        End If

        Found = False
        Found2 = False

        ' Found2 means another channel already holds the new serial. The loop exits with ii on
        ' that channel, and the swap below uses it as the other side.
        For ii = 0 To 11
            If SerialNum <> "" AndAlso (TD(ii).Serial = SerialNum And (ii <> Index)) Then

                Found = True    ' Found a T/C card already on unit
                Found2 = True
                Exit For
            End If

        Next

        ' Only when no other channel holds the serial, ii stops instead on the first channel whose
        ' TD serial is empty. If none is empty, Found stays False and the previous unit is not
        ' placed on any other channel.
        If Not Found And SerialNum <> "" Then

            For ii = 0 To 11
                If TD(ii).Serial = "" Then

                    Found = True    ' Found an empty channel
                    Exit For

                End If
            Next

        End If

        ' Display flags come from the detected port with the same serial. If no port matches, the
        ' channel keeps its current flags.
        For Each usp In USBSerialPorts

            If usp.Serial = SerialNum Then

                ' Restores the Channel Types
                tcc(Index).ShowAmbient = usp.ShowAmbient
                tcc(Index).ShowDecimalPoint = usp.ShowDecimalPoint
                tcc(Index).ShowDewpoint = usp.ShowDewpoint
                tcc(Index).UnitID = usp.UnitName
                tcc(Index).UnitSensor = usp.UnitSensor
                Exit For

            End If
        Next

        tcc(Index).Serial = SerialNum
        tcc(Index).Description = NewDesc
        tcc(Index).Visible = Not (NewTD.Hide)

        ' The unit's live readings and stored TD entry follow it from channel ii, but the
        ' description typed in the dialog is kept.
        If Found2 Then

            tcc(Index).ProcessValue = tcc(ii).ProcessValue
            tcc(Index).AmbValue = tcc(ii).AmbValue

            Dim ChannelDesc As String = TD(Index).Description
            TD(Index) = TD(ii)
            TD(Index).Description = ChannelDesc

        End If

        ' An unchanged serial means no channel moved, so only the settings are saved again.
        If SerialNum = OldSerial Then   ' Same serial number - no need to switch channels

            ' Put changes
            PutSettings()

            Exit Sub

        End If

        ' This puts the previous unit on channel ii. Example: channel 3 held serial A and is set
        ' to serial B, which channel 7 held. Channel 3 takes B's readings and channel 7 gets A
        ' with its old description, units, visibility and readings. If channel 3 had no serial,
        ' channel 7 is reset to an empty channel instead.
        If Found Then

            TD(ii) = OldTD

            If OldSerial <> "" Then

                For Each usp In USBSerialPorts

                    If usp.Serial = OldSerial Then

                        ' Restores the Channel Types
                        tcc(ii).ShowAmbient = usp.ShowAmbient
                        tcc(ii).ShowDecimalPoint = usp.ShowDecimalPoint
                        tcc(ii).ShowDewpoint = usp.ShowDewpoint
                        tcc(ii).UnitID = usp.UnitName
                        tcc(ii).UnitSensor = usp.UnitSensor
                        Exit For

                    End If
                Next

                tcc(ii).Serial = OldSerial
                tcc(ii).Description = OldDesc
                tcc(ii).ProcUnits = OldTD.ProcUnits
                tcc(ii).Visible = Not (OldTD.Hide)
                tcc(ii).ProcessValue = OldProc
                tcc(ii).AmbValue = OldAmb
         
            Else

                ' Clear the card that the serial number is switching from
                tcc(ii).Description = "Untitled..."   ' Sets description to nothing
                tcc(ii).Serial = ""
                tcc(ii).Reset() ' Reset to default values

            End If

        End If

        ' Blink states are tested against TD(Index) as it stands after any swap. CInt rounds the
        ' reading first, half to even, so 72.5 becomes 72.
        If tcc(Index).Active Then

            tcc(Index).BlinkProc = GetBlinkState(CInt(tcc(Index).ProcessValue), TD(Index))
            tcc(Index).BlinkAmb = GetABlinkState(CInt(tcc(Index).AmbValue))

        End If
        
        ' Put changes
        PutSettings()

    End Sub

    ' Shows all channels
    Private Sub ShowAllChannels()

        ' Shows all channels
        Dim i As Integer

        ' Clearing Hide in TD as well makes the shown state persist when settings are saved.
        For i = 0 To 11
            tcc(i).Visible = True
            TD(i).Hide = False
        Next

        PutSettings()


    End Sub

    ' Hides the channels that are inactive
    Private Sub HideInactiveChannels()

        ' Hides inactive channels
        Dim i As Integer

        ' Hidden state is stored in TD as well as on the control, and PutSettings saves it.
        For i = 0 To 11
            If Not tcc(i).Active Then
                tcc(i).Visible = False
                TD(i).Hide = True
            End If
        Next

        PutSettings()

    End Sub

    ' Handles tick to chart 
    Private Sub tmrRTChart_Tick(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles tmrRTChart.Tick

        ' A LogTermination of 1 keeps logging past MaxDataPoints while the count is held at the
        ' maximum. Example: with MaxDataPoints 500, a tick at 500 raises the count to 501 and it
        ' is clamped back to 500. At the limit, any value other than 0 or 1 neither logs nor ends
        ' the session.
        If TotalDPCount < MaxDataPoints Or LogTermination = 1 Then

            TotalDPCount += 1

            If TotalDPCount > MaxDataPoints Then TotalDPCount = MaxDataPoints
            DataDateTime = Now

            AddTableData()
            AddChartData()

        Else

            ' A LogTermination of 0 ends the session once the point limit is reached, and the
            ' blinking status label is stopped with it.
            If LogTermination = 0 Then

                StopDataLog()
                tmrBlink.Enabled = False
                lblStatusLog.ForeColor = System.Drawing.Color.Black
                lblStatusLog.Text = "Session Ended"


            End If

        End If

    End Sub


#End Region

End Class
