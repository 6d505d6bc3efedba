' Runs the main window's start-up, shutdown and menu commands. Load builds twelve channel controls
' from the TD settings, sets up the chart axes, grid and clock, and looks for USB serial ports
' while the splash screen shows progress. Shown then removes the splash and starts the transmit
' timer. Closing offers to save, waits for the serial threads or a two-second limit, and writes
' channel units back to settings. The menu handlers share ChangesMade, ControlsLoaded, LineIndex
' and TCColorCode, and keep the menu strip and the context menu check marks in step.
Imports System.IO.Ports
Imports System.Threading
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data
Imports Microsoft.Win32
Imports Nevron.Chart
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FormClosing calls Stop on both watchers with no null check, so they must exist before the
    ''' form can close.
    ''' </summary>
    Private WithEvents cWatcher As System.Management.ManagementEventWatcher
    Private WithEvents dWatcher As System.Management.ManagementEventWatcher

#Region "Form Events"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set up event watchers for USB devices
        Start_USB_Watcher()

        'set the default window caption
        Me.Text = "ZENTATOR Central - Example Instruments Co. [Untitled.csv]"

        ' DataPoint is created here, before any chart or channel setup below.
        DataPoint = New NDataPoint()

        'set to true when all setup is completed and ok to use controls
        ControlsLoaded = False
        tblData = New DataTable
        ' The panel stays hidden while the twelve controls are added and configured, and is shown
        ' again at the end of Load so a partly built layout never appears.
        TLP1.Visible = False

        ' Refresh forces the splash label to redraw at once. Load runs on the UI thread and no
        ' paint messages are handled until it returns.
        SplashScreen2.lblStatus.Text = "Loading Settings"
        SplashScreen2.lblStatus.Refresh()
        ' GetSettings must run before the channel loop and the axis calls, because they read TD,
        ' TCColorCode, LeftAxis and RightAxis.
        GetSettings()

        SplashScreen2.lblStatus.Text = "Initializing Channels"
        SplashScreen2.lblStatus.Refresh()

        'initialize all 12 ZENTATOR_Control instances
        For i As Integer = 0 To 11
            ' Each control takes its settings from the TD entry with the same index. A channel
            ' marked Hide in TD is created but left invisible.
            tcc(i) = New ZENTATOR_Control.lib.ZENTATOR_Control
            Call tcc(i).Reset()
            tcc(i).Visible = Not TD(i).Hide
            TLP1.Controls.Add(tcc(i))
            tcc(i).Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
            tcc(i).Serial = TD(i).Serial
            ' Appending a space and then trimming turns a Nothing description into an empty string
            ' and strips surrounding blanks.
            tcc(i).Description = (TD(i).Description & " ").Trim
            tcc(i).ProcUnits = TD(i).ProcUnits
            tcc(i).AmbUnits = TD(i).AmbUnits
            tcc(i).ContextMenuStrip = cmsChannel
            ' Names run from "Tcc0" to "Tcc11", and the tab order follows the index.
            tcc(i).Name = "Tcc" & Format(i)
            tcc(i).TabIndex = i
            tcc(i).ColorCode = TCColorCode
        Next

        'setup the chart control
        Call LoadChart()

        'set left axis min and max
        Call SetLeftAxisLimits(LeftAxis.Min, LeftAxis.Max)

        'set right axis min and max
        Call SetRightAxisLimits(RightAxis.Min, RightAxis.Max)

        'setup the datagridview in the logging tab
        SetupDataGridView()

        'set the date time on screen
        tmrDTO.Interval = 1000
        ' With a one-second interval, the clock label changes once a second.
        tmrDTO.Enabled = True

        PrintDoc.DefaultPageSettings.Landscape = True

        SplashScreen2.lblStatus.Text = "Searching for Installed Devices . . ."
        SplashScreen2.lblStatus.Refresh()

        ' This call runs after ControlsLoaded was set false and before it is set true, so it
        ' finishes while setup is still flagged incomplete.
        Call GetUSBSerialPorts()

        'load the combo box
        cbomtsConfigure.Items.Clear()
        ' Combo entry i reads "Channel i+1", so index 0 is "Channel 1" and index 11 is "Channel
        ' 12".
        For i As Integer = 0 To 11
            cbomtsConfigure.Items.Add("Channel " & (i + 1).ToString)
        Next

        ' This is set only after all setup succeeds. FormClosing uses it to decide whether channel
        ' units and settings are saved.
        ControlsLoaded = True
        ' The text is appended, so the search message stays visible above it.
        SplashScreen2.lblStatus.Text &= vbNewLine & "Finalizing Startup . . ."
        SplashScreen2.lblStatus.Refresh()
        TLP1.Visible = True
    End Sub
    ''' <summary>
    ''' Shown fires after the first display. The splash is disposed here rather than in Load, so it
    ''' stays up until the main window is on screen.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        SplashScreen2.Visible = False
        SplashScreen2.Dispose()

        Me.WindowState = My.Settings.StartWindowState
        Me.chkAutoScroll.Checked = My.Settings.AutoScrollRows

        ' SpEventsOk is set before the transmit timer starts. FormClosing clears it again before
        ' waiting on the serial threads.
        SpEventsOk = True
        'start system timer for serial ports
        tmrXmit.Interval = 1
        tmrXmit.Enabled = True
        tmrXmit.Start()
    End Sub
    ''' <summary>
    ''' Closing first asks about unsaved data, and stays open when the user cancels. It then gives
    ''' the serial threads up to two seconds to finish and stops the USB watchers.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If ChangesMade Then
            Select Case MsgBox("Do you want to save changes to existing data?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal)
                Case Windows.Forms.DialogResult.Yes
                    mtsSave.PerformClick()
                    ' A save that was cancelled keeps the window open with its data.
                    If ChangesMade Then e.Cancel = True
                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
            ' A cancelled close returns before anything is stopped, so serial activity, the
            ' watchers and the timers keep running.
            If e.Cancel Then Exit Sub
        End If
        'allow 2 seconds to close any serial ports
        tmrRsp.Interval = 2000
        tmrRsp.Start()
        ' TimeOut is cleared so a value left over from an earlier wait cannot end this loop at
        ' once. The loop ends only when SpThreadOpen goes false or TimeOut becomes true.
        TimeOut = False
        SpEventsOk = False

        'wait for serial threads to end
        Do While SpThreadOpen = True
            ' DoEvents lets queued messages, including timer ticks, be processed while this
            ' handler blocks the UI thread.
            Application.DoEvents()
            If TimeOut = True Then Exit Do
        Loop

        'remove USB device watches
        cWatcher.Stop()
        dWatcher.Stop()

        ' Units the user may have changed on the controls are copied into TD before PutSettings
        ' saves them. This is skipped when Load never finished, so settings from a partial setup
        ' are not written.
        If ControlsLoaded Then
            For i As Integer = 0 To 11
                TD(i).ProcUnits = tcc(i).ProcUnits
                TD(i).AmbUnits = tcc(i).AmbUnits
            Next
            PutSettings()
        End If
        ControlsLoaded = False
        Connected = False
        Connecting = False
    End Sub
#End Region
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The cursor labels are shown only on tab index 1. Tabs 0 and 2 hide them.
        Select Case TabControl1.SelectedIndex
            Case 0 'whatever is the 1st tab, monitor
                'hide chart buttons
                lblChannel.Visible = False
                lblCursorPoint.Visible = False
                lblCursorX.Visible = False
                lblCursorY.Visible = False
                lblPercent.Visible = False
            Case 1 'whatever is the 2nd tab, chart
                ' Stale cursor readings are cleared when neither cursor mode is checked.
                If cmsFloatCursor.Checked = False And cmsTrackCursor.Checked = False Then
                    ClearCursorStatus()
                End If
                'show chart buttons
                lblChannel.Visible = True
                lblCursorPoint.Visible = True
                lblCursorX.Visible = True
                lblCursorY.Visible = True
                lblPercent.Visible = True
                Call FixAxisTitles()
            Case 2 'whatever is the 3rd tab, logging
                'hide chart buttons
                lblChannel.Visible = False
                lblCursorPoint.Visible = False
                lblCursorX.Visible = False
                lblCursorY.Visible = False
                lblPercent.Visible = False
        End Select
    End Sub
    Private Sub tmrBlink_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
        ' The Static flag keeps its value between ticks and flips on each one. With BlinkLog set,
        ' the label alternates between black and its own back colour, so the text vanishes every
        ' other tick. The flag keeps flipping even when BlinkLog is off.
        Static b As Boolean

        If b Then
            b = False
            If BlinkLog Then lblStatusLog.ForeColor = Color.Black
        Else
            b = True
            If BlinkLog Then lblStatusLog.ForeColor = lblStatusLog.BackColor
        End If
    End Sub
    Private Sub tmrDTO_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDTO.Tick
        ' Shows month/day and 24-hour time with seconds, updated by the one-second tick.
        lblStatus.Text = Format(Now, "MM/dd HH:mm:ss")
    End Sub
    ''' <summary>
    ''' The chart is updated only when the dialog returns OK. Limits are then read back from
    ''' LeftAxis and RightAxis, titles are refreshed and settings are saved. Cancel leaves both the
    ''' chart and the settings unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChartAxes.Click
        If dlgConfigureChart.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call SetLeftAxisLimits(LeftAxis.Min, LeftAxis.Max)
            Call SetRightAxisLimits(RightAxis.Min, RightAxis.Max)
            Call FixAxisTitles()
            PutSettings()
        End If
    End Sub
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' A new form each time: its Load joins the download button and starts the check
        Using form As New UpdatesForm
            form.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' This runs when the chart tab opens with no cursor mode active and when the floating cursor
    ''' is turned off.
    ''' </summary>
    Private Sub ClearCursorStatus()
        Me.lblChannel.Text = "No Cursor"
        Me.lblCursorPoint.Text = ""
        Me.lblCursorX.Text = ""
        Me.lblCursorY.Text = ""
        Me.lblPercent.Text = ""
    End Sub
#Region "Toolstrip Events"
#Region "File"
    Private Sub mtsOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsOpen.Click
        Dim dlg As OpenFileDialog
        Dim sDelimiter As String = ""

        ' Yes saves through the Save handler. If ChangesMade is still set afterwards, the save
        ' dialog was cancelled and the open is abandoned.
        If ChangesMade Then
            Select Case MsgBox("Do you want to save changes to existing data?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal)
                Case Windows.Forms.DialogResult.Yes
                    mtsSave.PerformClick()
                    If ChangesMade Then Exit Sub
                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        End If

        dlg = New OpenFileDialog
        dlg.Filter = "Comma Separated Val (*.csv)|*.csv|Tab Separated Val (*.txt)|*.txt|All files (*.*)|*.*"
        ' The dialog starts from the filter and extension last used, and both are written back
        ' after OK, so Open and Save share the same defaults.
        dlg.DefaultExt = My.Settings.DefaultExtension
        dlg.FilterIndex = My.Settings.FilterIndex

        Me.Refresh()
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            My.Settings.FilterIndex = dlg.FilterIndex
            Dim fi As New IO.FileInfo(dlg.FileName)
            My.Settings.DefaultExtension = fi.Extension

            ' Any extension without "csv", in any case, is read as tab separated.
            If fi.Extension.ToLower.Contains("csv") Then
                sDelimiter = ","
            Else
                sDelimiter = vbTab
            End If
            ' DoEvents lets the area under the closed dialog repaint before the possibly long
            ' load.
            Application.DoEvents()

            ' The caption shows only the file name, not its folder.
            HeaderFileName = fi.Name
            Me.Text = "ZENTATOR Central - Example Instruments Co. [" & HeaderFileName & "]"
            'open the file
            Call CSV2DataTable(dlg.FileName, sDelimiter)
            ' This is cleared after the load, so freshly opened data counts as saved.
            ChangesMade = False
        End If
    End Sub
    ''' <summary>
    ''' Save has no prompt of its own. The close, open and start-log prompts call it through
    ''' PerformClick, and ChangesMade stays set when its dialog is cancelled, which those callers
    ''' test.
    ''' </summary>
    Private Sub mtsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsSave.Click
        Dim dlg As SaveFileDialog
        Dim sDelimiter As String = ""

        dlg = New SaveFileDialog
        dlg.Filter = "Comma Separated Val (*.csv)|*.csv|Tab Separated Val (*.txt)|*.txt|All files (*.*)|*.*"
        dlg.DefaultExt = My.Settings.DefaultExtension 'dlg.filterindex-1 = 0 -->  .csv and filter index-1 = 1 -->  .txt
        dlg.FilterIndex = My.Settings.FilterIndex

        Me.Refresh()
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            My.Settings.FilterIndex = dlg.FilterIndex
            Dim fi As New IO.FileInfo(dlg.FileName)
            HeaderFileName = fi.Name
            My.Settings.DefaultExtension = fi.Extension

            ' For example, "data.CSV" is saved with commas, while "data.txt" or a name without an
            ' extension is saved with tabs.
            If fi.Extension.ToLower.Contains("csv") Then
                sDelimiter = ","
            Else
                sDelimiter = vbTab
            End If

            Me.Text = "ZENTATOR Central - Example Instruments Co. [" & HeaderFileName & "]"
            Call DataTable2CSV(dlg.FileName, sDelimiter)
            ChangesMade = False
        End If
    End Sub
#End Region
#Region "Logging"
    Private Sub mtsStartDataLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsStartDataLog.Click
        'dont open data logging tab if no charting
        If ChartLoaded = False Then Exit Sub

        If ChangesMade = True Then
            Select Case MsgBox("Do you want to save changes to existing data?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal)
                Case Windows.Forms.DialogResult.Yes
                    mtsSave.PerformClick()
                    If ChangesMade Then Exit Sub
                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        End If

        Me.Refresh()
        ' StartDataLog runs only when the start dialog returns OK.
        Select Case dlgStartLog.ShowDialog
            Case Windows.Forms.DialogResult.OK
                Call StartDataLog()
        End Select
    End Sub
    Private Sub mtsStopDataLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsStopDataLog.Click
        Call StopDataLog()
    End Sub
    Private Sub mtsExportChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsExportChart.Click
        'create new instance before showing as dialog
        ExportImage = New SollaTra.lib.ExportGraph
        If ExportImage IsNot Nothing Then
            ExportImage.ChartObject = ncControl
        End If
        Me.Refresh()
        ExportImage.ShowDialog()
        ExportImage.Dispose()
    End Sub
#End Region
#Region "Print"
    Private Sub mtsPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsPrintPreview.Click
        Me.Refresh()
        ' The monitor tab is captured as a bitmap while the form is on screen, after Refresh
        ' brings it up to date. On other tabs m_PrintBitmap keeps its earlier value.
        If TabControl1.SelectedIndex = 0 Then
            m_PrintBitmap = GetFormImage()
        End If
        Call PrintPreview()
    End Sub
    Private Sub mtsPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsPageSetup.Click
        Me.Refresh()
        Call PageSetup()
    End Sub
    Private Sub mtsPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsPrint.Click
        Me.Refresh()
        If TabControl1.SelectedIndex = 0 Then
            'grab image from here while form is active and showing 
            m_PrintBitmap = GetFormImage()
        End If

        Call PrintToPrinter()
    End Sub
#End Region
    Private Sub mtsExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsExit.Click
        ' Close goes through FormClosing, so the save prompt and the serial shutdown apply here
        ' too.
        Me.Close()
    End Sub
#End Region
#Region "Channels"
    Private Sub mtsChannels_DropDownOpening(sender As Object, e As EventArgs) Handles mtsChannels.DropDownOpening
        ' Code 0 checks ANSI and 1 checks IEC. Any other value, not only 2, checks JAPAN.
        Select Case TCColorCode
            Case 0
                mtsColorANSI.Checked = True
                mtsColorIEC.Checked = False
                mtsColorJAPAN.Checked = False
            Case 1
                mtsColorIEC.Checked = True
                mtsColorANSI.Checked = False
                mtsColorJAPAN.Checked = False
            Case Else
                mtsColorJAPAN.Checked = True
                mtsColorANSI.Checked = False
                mtsColorIEC.Checked = False
        End Select
        ' On the monitor tab, show/hide and the colour codes are enabled and go-to is disabled. On
        ' any other tab only go-to is enabled.
        If TabControl1.SelectedIndex = 0 Then
            'if monitore show or hide mode go-to is not enabled, otherwise show or hide is enabled
            mtsGoToChannel.Enabled = False
            mtsShowAll.Enabled = True
            mtsHideAll.Enabled = True
            mtsColorANSI.Enabled = True
            mtsColorIEC.Enabled = True
            mtsColorJAPAN.Enabled = True
        Else
            mtsGoToChannel.Enabled = True
            mtsShowAll.Enabled = False
            mtsHideAll.Enabled = False
            mtsColorANSI.Enabled = False
            mtsColorIEC.Enabled = False
            mtsColorJAPAN.Enabled = False
        End If
    End Sub
    Private Sub mtsGoToChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsGoToChannel.Click
        TabControl1.SelectedTab = TabControl1.TabPages(0)
    End Sub
    Private Sub mtsShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsShowAll.Click
        ' The monitor tab is selected first so the change is visible at once.
        TabControl1.SelectedTab = TabControl1.TabPages(0)
        Call ShowAllChannels()
    End Sub
    Private Sub mtsHideAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsHideAll.Click
        TabControl1.SelectedTab = TabControl1.TabPages(0)
        Call HideInactiveChannels()
    End Sub
    Private Sub mtsColorANSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsColorANSI.Click
        Me.mtsColorANSI.Checked = True
        Me.mtsColorIEC.Checked = False
        Me.mtsColorJAPAN.Checked = False
        ' The codes 0, 1 and 2 match the mapping used when the Channels menu opens. The new code
        ' is saved and then pushed to all twelve channel controls.
        TCColorCode = 0
        PutSettings()
        For i As Integer = 0 To 11
            tcc(i).ColorCode = TCColorCode
        Next
    End Sub
    Private Sub mtsColorIEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsColorIEC.Click
        Me.mtsColorIEC.Checked = True
        Me.mtsColorANSI.Checked = False
        Me.mtsColorJAPAN.Checked = False
        TCColorCode = 1
        PutSettings()
        For i As Integer = 0 To 11
            tcc(i).ColorCode = TCColorCode
        Next
    End Sub
    Private Sub mtsColorJAPAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsColorJAPAN.Click
        Me.mtsColorJAPAN.Checked = True
        Me.mtsColorANSI.Checked = False
        Me.mtsColorIEC.Checked = False
        TCColorCode = 2
        PutSettings()
        For i As Integer = 0 To 11
            tcc(i).ColorCode = TCColorCode
        Next
    End Sub
#End Region
#Region "Chart"

    Private Sub mtsChart_DropDownClosed(sender As Object, e As EventArgs) Handles mtsChart.DropDownClosed
        Dim sChannel As String = ""

        ' LineIndex is assigned before the check, so with nothing selected it is left at -1.
        LineIndex = cbomtsTrackCursor.SelectedIndex
        If LineIndex < 0 Then Exit Sub
        ' The ControlNo tag holds a zero-based channel number and the ProcAmb tag a label. For
        ' example, "3" and "RH" show as "4-RH". Val returns 0 for text that is not a number, which
        ' shows as channel 1.
        sChannel = (Val(ncLine(LineIndex).Tags(AttributeTag.ControlNo)) + 1).ToString
        ' The channel label changes only in track cursor mode.
        If mtsTrackCursor.Checked = True Then
            lblChannel.Text = sChannel + "-" + ncLine(LineIndex).Tags(AttributeTag.ProcAmb)
        End If
    End Sub

    Private Sub mtsChart_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsChart.DropDownOpening
        If TabControl1.SelectedIndex = 1 Then
            'on chart tab - show commands
            mtsGoToChart.Enabled = False
            mtsZoomIn.Enabled = True
            mtsZoomOut.Enabled = True
            mtsResetChartSize.Enabled = True
            mtsResetAxis.Enabled = True
            mtsMouseZoom.Enabled = True
            mtsDataZoom.Enabled = True
            mtsPan.Enabled = True
            mtsFloatCursor.Enabled = True
            mtsTrackCursor.Enabled = True
            mtsLineOptions.Enabled = True
        Else
            'on another tab - just show go to chart 
            mtsGoToChart.Enabled = True
            mtsZoomIn.Enabled = False
            mtsZoomOut.Enabled = False
            mtsResetChartSize.Enabled = False
            mtsResetAxis.Enabled = False
            mtsMouseZoom.Enabled = False
            mtsDataZoom.Enabled = False
            mtsPan.Enabled = False
            mtsFloatCursor.Enabled = False
            mtsTrackCursor.Enabled = False
            mtsLineOptions.Enabled = False
        End If
        ' The combo is rebuilt with one entry per chart series, read from ncLine by the same
        ' index, so ncLine must hold at least as many entries as there are series.
        Dim bChanged As Boolean = False
        Dim sChannel As String = ""
        cbomtsTrackCursor.Items.Clear()
        For i As Integer = 0 To ncChart.Series.Count - 1
            sChannel = (Val(ncLine(i).Tags(AttributeTag.ControlNo)) + 1).ToString
            cbomtsTrackCursor.Items.Add(sChannel + "-" + ncLine(i).Tags(AttributeTag.ProcAmb))
            bChanged = True
        Next
        ' Because this runs after the tab check, Track Cursor ends up enabled on every tab
        ' whenever at least one series exists.
        If bChanged Then
            mtsTrackCursor.Enabled = True
            ' LineIndex must be -1, which clears the selection, or less than the series count when
            ' it is restored here.
            cbomtsTrackCursor.SelectedIndex = LineIndex
        Else
            mtsTrackCursor.Enabled = False
        End If
    End Sub
    Private Sub mtsGoToChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsGoToChart.Click
        TabControl1.SelectedTab = TabControl1.TabPages(1)
    End Sub
    ''' <summary>
    ''' Each chart handler serves both the menu strip item and its context menu twin.
    ''' </summary>
    Private Sub mtsZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsZoomIn.Click, cmsZoomIn.Click
        Call ZoomIn()
    End Sub
    Private Sub mtsZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsZoomOut.Click, cmsZoomOut.Click
        Call ZoomOut()
    End Sub
    Private Sub mtsResetChartSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsResetChartSize.Click, cmsResetChartSize.Click
        ResetChartSize()
    End Sub
    Private Sub mtsResetAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsResetAxis.Click, cmsResetAxis.Click
        Call ResetAxis()
    End Sub
    ''' <summary>
    ''' Mouse zoom, data zoom and pan are mutually exclusive. The toggle reads the menu strip item's
    ''' state and mirrors it on the context menu. When one mode is turned on, the other two are
    ''' unchecked in both menus and switched off before it is switched on.
    ''' </summary>
    Private Sub mtsMouseZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsMouseZoom.Click, cmsMouseZoom.Click
        If Me.mtsMouseZoom.Checked Then
            mtsMouseZoom.Checked = False
            cmsMouseZoom.Checked = False
            MouseZoom(False)
        Else
            mtsMouseZoom.Checked = True
            cmsMouseZoom.Checked = True
            mtsDataZoom.Checked = False
            cmsDataZoom.Checked = False
            mtsPan.Checked = False
            cmsPan.Checked = False
            DataPan(False)
            DataZoom(False)
            MouseZoom(True)
        End If
    End Sub
    ''' <summary>
    ''' This follows the same exclusive toggle as mouse zoom: the other two modes are switched off
    ''' first, then data zoom is switched on.
    ''' </summary>
    Private Sub mtsDataZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsDataZoom.Click, cmsDataZoom.Click
        If Me.mtsDataZoom.Checked Then
            mtsDataZoom.Checked = False
            cmsDataZoom.Checked = False
            DataZoom(False)
        Else
            mtsDataZoom.Checked = True
            cmsDataZoom.Checked = True
            mtsMouseZoom.Checked = False
            cmsMouseZoom.Checked = False
            mtsPan.Checked = False
            cmsPan.Checked = False
            DataPan(False)
            MouseZoom(False)
            DataZoom(True)
        End If
    End Sub
    ''' <summary>
    ''' This also follows the same exclusive toggle: the zoom modes are switched off before panning
    ''' is switched on.
    ''' </summary>
    Private Sub mtsPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsPan.Click, cmsPan.Click
        If Me.mtsPan.Checked Then
            mtsPan.Checked = False
            cmsPan.Checked = False
            DataPan(False)
        Else
            mtsPan.Checked = True
            cmsPan.Checked = True
            mtsDataZoom.Checked = False
            cmsDataZoom.Checked = False
            mtsMouseZoom.Checked = False
            cmsMouseZoom.Checked = False
            MouseZoom(False)
            DataZoom(False)
            DataPan(True)
        End If
    End Sub
    ''' <summary>
    ''' The floating and tracking cursors are exclusive in the menus. Turning the floating cursor on
    ''' clears the track cursor checks in both menus and replaces the channel label. Turning it off
    ''' also clears the cursor status labels.
    ''' </summary>
    Private Sub mtsFloatCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsFloatCursor.Click, cmsFloatCursor.Click
        If Me.mtsFloatCursor.Checked Then
            mtsFloatCursor.Checked = False
            cmsFloatCursor.Checked = False
            FloatingDataCursor(False)
            ClearCursorStatus()
        Else
            mtsTrackCursor.Checked = False
            cmsTrackCursor.Checked = False
            mtsFloatCursor.Checked = True
            cmsFloatCursor.Checked = True
            FloatingDataCursor(True)
            lblChannel.Text = "Floating Cursor"
        End If
    End Sub
#End Region
End Class
