Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsStartDataLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsStopDataLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsExportChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsChannels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsGoToChannel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsColorANSI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsColorIEC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsColorJAPAN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsGoToChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsResetChartSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsResetAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsMouseZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsDataZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsFloatCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsTrackCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbomtsTrackCursor = New System.Windows.Forms.ToolStripComboBox()
        Me.ApplyChannelNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsLineOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsDataLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsGoToDataLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsAutoScroll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsAdjustColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbomtsConfigure = New System.Windows.Forms.ToolStripComboBox()
        Me.mtsHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.TJUSBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtsPhone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mtsAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrRsp = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDTO = New System.Windows.Forms.Timer(Me.components)
        Me.cmsChannel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrRTChart = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLogAdjust = New System.Windows.Forms.Button()
        Me.btnLogSS = New System.Windows.Forms.Button()
        Me.btnLogClear = New System.Windows.Forms.Button()
        Me.btnChartClear = New System.Windows.Forms.Button()
        Me.btnChartSS = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatusLog = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblChannel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCursorPoint = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCursorX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCursorY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPercent = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmsChart = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsResetChartSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsResetAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsMouseZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDataZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsFloatCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsTrackCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbocmsTrackCursor = New System.Windows.Forms.ToolStripComboBox()
        Me.ApplyChangesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsLineOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TLP1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TLPChart = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnChartAxes = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCLegend = New System.Windows.Forms.Label()
        Me.txtCLegend = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TLPLog = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.txtLogLegend = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAutoScroll = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.tmrXmit = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.cmsChannel.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.cmsChart.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TLPChart.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TLPLog.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.AllowMerge = False
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mtsView, Me.mtsTools, Me.mtsHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(840, 24)
        Me.mnuMain.TabIndex = 4
        Me.mnuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsOpen, Me.mtsSave, Me.ToolStripSeparator3, Me.mtsStartDataLog, Me.mtsStopDataLog, Me.ToolStripSeparator1, Me.mtsExportChart, Me.mtsPrintPreview, Me.mtsPageSetup, Me.mtsPrint, Me.ToolStripSeparator2, Me.mtsExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mtsOpen
        '
        Me.mtsOpen.Name = "mtsOpen"
        Me.mtsOpen.Size = New System.Drawing.Size(186, 22)
        Me.mtsOpen.Text = "Open..."
        '
        'mtsSave
        '
        Me.mtsSave.Name = "mtsSave"
        Me.mtsSave.Size = New System.Drawing.Size(186, 22)
        Me.mtsSave.Text = "Save..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(183, 6)
        '
        'mtsStartDataLog
        '
        Me.mtsStartDataLog.Name = "mtsStartDataLog"
        Me.mtsStartDataLog.Size = New System.Drawing.Size(186, 22)
        Me.mtsStartDataLog.Text = "Start Data Recording"
        '
        'mtsStopDataLog
        '
        Me.mtsStopDataLog.Enabled = False
        Me.mtsStopDataLog.Name = "mtsStopDataLog"
        Me.mtsStopDataLog.Size = New System.Drawing.Size(186, 22)
        Me.mtsStopDataLog.Text = "Stop Data Recording"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'mtsExportChart
        '
        Me.mtsExportChart.Name = "mtsExportChart"
        Me.mtsExportChart.Size = New System.Drawing.Size(186, 22)
        Me.mtsExportChart.Text = "Export Chart..."
        '
        'mtsPrintPreview
        '
        Me.mtsPrintPreview.Name = "mtsPrintPreview"
        Me.mtsPrintPreview.Size = New System.Drawing.Size(186, 22)
        Me.mtsPrintPreview.Text = "Print Preview..."
        '
        'mtsPageSetup
        '
        Me.mtsPageSetup.Name = "mtsPageSetup"
        Me.mtsPageSetup.Size = New System.Drawing.Size(186, 22)
        Me.mtsPageSetup.Text = "Page Setup..."
        '
        'mtsPrint
        '
        Me.mtsPrint.Name = "mtsPrint"
        Me.mtsPrint.Size = New System.Drawing.Size(186, 22)
        Me.mtsPrint.Text = "Print..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'mtsExit
        '
        Me.mtsExit.Name = "mtsExit"
        Me.mtsExit.Size = New System.Drawing.Size(186, 22)
        Me.mtsExit.Text = "E&xit"
        '
        'mtsView
        '
        Me.mtsView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsChannels, Me.mtsChart, Me.mtsDataLog})
        Me.mtsView.Name = "mtsView"
        Me.mtsView.Size = New System.Drawing.Size(41, 20)
        Me.mtsView.Text = "View"
        '
        'mtsChannels
        '
        Me.mtsChannels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsGoToChannel, Me.ToolStripSeparator10, Me.mtsShowAll, Me.mtsHideAll, Me.ToolStripSeparator14, Me.mtsColorANSI, Me.mtsColorIEC, Me.mtsColorJAPAN})
        Me.mtsChannels.Name = "mtsChannels"
        Me.mtsChannels.Size = New System.Drawing.Size(129, 22)
        Me.mtsChannels.Text = "Channels"
        '
        'mtsGoToChannel
        '
        Me.mtsGoToChannel.Name = "mtsGoToChannel"
        Me.mtsGoToChannel.Size = New System.Drawing.Size(178, 22)
        Me.mtsGoToChannel.Text = "Go To Channels"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(175, 6)
        '
        'mtsShowAll
        '
        Me.mtsShowAll.Name = "mtsShowAll"
        Me.mtsShowAll.Size = New System.Drawing.Size(178, 22)
        Me.mtsShowAll.Text = "Show All"
        '
        'mtsHideAll
        '
        Me.mtsHideAll.Name = "mtsHideAll"
        Me.mtsHideAll.Size = New System.Drawing.Size(178, 22)
        Me.mtsHideAll.Text = "Hide Inactive"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(175, 6)
        '
        'mtsColorANSI
        '
        Me.mtsColorANSI.Checked = True
        Me.mtsColorANSI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mtsColorANSI.Name = "mtsColorANSI"
        Me.mtsColorANSI.Size = New System.Drawing.Size(178, 22)
        Me.mtsColorANSI.Text = "ANSI Color Codes"
        '
        'mtsColorIEC
        '
        Me.mtsColorIEC.Name = "mtsColorIEC"
        Me.mtsColorIEC.Size = New System.Drawing.Size(178, 22)
        Me.mtsColorIEC.Text = "IEC Color Codes"
        '
        'mtsColorJAPAN
        '
        Me.mtsColorJAPAN.Name = "mtsColorJAPAN"
        Me.mtsColorJAPAN.Size = New System.Drawing.Size(178, 22)
        Me.mtsColorJAPAN.Text = "JAPAN Color Codes"
        '
        'mtsChart
        '
        Me.mtsChart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsGoToChart, Me.ToolStripSeparator4, Me.mtsZoomIn, Me.mtsZoomOut, Me.mtsResetChartSize, Me.mtsResetAxis, Me.ToolStripSeparator6, Me.mtsMouseZoom, Me.mtsDataZoom, Me.mtsPan, Me.ToolStripSeparator7, Me.mtsFloatCursor, Me.mtsTrackCursor, Me.ToolStripSeparator15, Me.mtsLineOptions})
        Me.mtsChart.Name = "mtsChart"
        Me.mtsChart.Size = New System.Drawing.Size(129, 22)
        Me.mtsChart.Text = "Chart"
        '
        'mtsGoToChart
        '
        Me.mtsGoToChart.Name = "mtsGoToChart"
        Me.mtsGoToChart.Size = New System.Drawing.Size(211, 22)
        Me.mtsGoToChart.Text = "Go To Chart"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(208, 6)
        '
        'mtsZoomIn
        '
        Me.mtsZoomIn.Name = "mtsZoomIn"
        Me.mtsZoomIn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mtsZoomIn.Size = New System.Drawing.Size(211, 22)
        Me.mtsZoomIn.Text = "Zoom In"
        '
        'mtsZoomOut
        '
        Me.mtsZoomOut.Name = "mtsZoomOut"
        Me.mtsZoomOut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mtsZoomOut.Size = New System.Drawing.Size(211, 22)
        Me.mtsZoomOut.Text = "Zoom Out"
        '
        'mtsResetChartSize
        '
        Me.mtsResetChartSize.Name = "mtsResetChartSize"
        Me.mtsResetChartSize.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mtsResetChartSize.Size = New System.Drawing.Size(211, 22)
        Me.mtsResetChartSize.Text = "Default Chart Size"
        '
        'mtsResetAxis
        '
        Me.mtsResetAxis.Name = "mtsResetAxis"
        Me.mtsResetAxis.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mtsResetAxis.Size = New System.Drawing.Size(211, 22)
        Me.mtsResetAxis.Text = "Reset Axes"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(208, 6)
        '
        'mtsMouseZoom
        '
        Me.mtsMouseZoom.Name = "mtsMouseZoom"
        Me.mtsMouseZoom.Size = New System.Drawing.Size(211, 22)
        Me.mtsMouseZoom.Text = "Chart (Mouse) Zoom"
        '
        'mtsDataZoom
        '
        Me.mtsDataZoom.Name = "mtsDataZoom"
        Me.mtsDataZoom.Size = New System.Drawing.Size(211, 22)
        Me.mtsDataZoom.Text = "Data (Box) Zoom"
        '
        'mtsPan
        '
        Me.mtsPan.Name = "mtsPan"
        Me.mtsPan.Size = New System.Drawing.Size(211, 22)
        Me.mtsPan.Text = "Pan"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(208, 6)
        '
        'mtsFloatCursor
        '
        Me.mtsFloatCursor.Name = "mtsFloatCursor"
        Me.mtsFloatCursor.Size = New System.Drawing.Size(211, 22)
        Me.mtsFloatCursor.Text = "Floating Data Cursor"
        '
        'mtsTrackCursor
        '
        Me.mtsTrackCursor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbomtsTrackCursor, Me.ApplyChannelNumberToolStripMenuItem})
        Me.mtsTrackCursor.Name = "mtsTrackCursor"
        Me.mtsTrackCursor.Size = New System.Drawing.Size(211, 22)
        Me.mtsTrackCursor.Text = "Tracking Data Cursor"
        '
        'cbomtsTrackCursor
        '
        Me.cbomtsTrackCursor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbomtsTrackCursor.Name = "cbomtsTrackCursor"
        Me.cbomtsTrackCursor.Size = New System.Drawing.Size(121, 21)
        Me.cbomtsTrackCursor.ToolTipText = "Select Channel number to track" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with the tracking" & _
            " cursor." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ApplyChannelNumberToolStripMenuItem
        '
        Me.ApplyChannelNumberToolStripMenuItem.Name = "ApplyChannelNumberToolStripMenuItem"
        Me.ApplyChannelNumberToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ApplyChannelNumberToolStripMenuItem.Text = "Apply Changes"
        Me.ApplyChannelNumberToolStripMenuItem.ToolTipText = "Applies changes and closes the dropdown menu." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(208, 6)
        '
        'mtsLineOptions
        '
        Me.mtsLineOptions.Name = "mtsLineOptions"
        Me.mtsLineOptions.Size = New System.Drawing.Size(211, 22)
        Me.mtsLineOptions.Text = "Line Options..."
        '
        'mtsDataLog
        '
        Me.mtsDataLog.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsGoToDataLog, Me.ToolStripSeparator11, Me.mtsAutoScroll, Me.mtsAdjustColumns})
        Me.mtsDataLog.Name = "mtsDataLog"
        Me.mtsDataLog.Size = New System.Drawing.Size(129, 22)
        Me.mtsDataLog.Text = "Data Log"
        '
        'mtsGoToDataLog
        '
        Me.mtsGoToDataLog.Name = "mtsGoToDataLog"
        Me.mtsGoToDataLog.Size = New System.Drawing.Size(165, 22)
        Me.mtsGoToDataLog.Text = "Go To Data Log"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(162, 6)
        '
        'mtsAutoScroll
        '
        Me.mtsAutoScroll.Name = "mtsAutoScroll"
        Me.mtsAutoScroll.Size = New System.Drawing.Size(165, 22)
        Me.mtsAutoScroll.Text = "Auto Scroll Rows"
        '
        'mtsAdjustColumns
        '
        Me.mtsAdjustColumns.Name = "mtsAdjustColumns"
        Me.mtsAdjustColumns.Size = New System.Drawing.Size(165, 22)
        Me.mtsAdjustColumns.Text = "Adjust Columns"
        '
        'mtsTools
        '
        Me.mtsTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsConfigure})
        Me.mtsTools.Name = "mtsTools"
        Me.mtsTools.Size = New System.Drawing.Size(44, 20)
        Me.mtsTools.Text = "&Tools"
        '
        'mtsConfigure
        '
        Me.mtsConfigure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbomtsConfigure})
        Me.mtsConfigure.Name = "mtsConfigure"
        Me.mtsConfigure.Size = New System.Drawing.Size(132, 22)
        Me.mtsConfigure.Text = "Configure"
        '
        'cbomtsConfigure
        '
        Me.cbomtsConfigure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbomtsConfigure.MergeIndex = 0
        Me.cbomtsConfigure.Name = "cbomtsConfigure"
        Me.cbomtsConfigure.Size = New System.Drawing.Size(121, 21)
        '
        'mtsHelp
        '
        Me.mtsHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsManual, Me.mtsTechSupport, Me.ToolStripSeparator17, Me.mtsAbout, Me.CheckForUpdatesToolStripMenuItem})
        Me.mtsHelp.Name = "mtsHelp"
        Me.mtsHelp.Size = New System.Drawing.Size(40, 20)
        Me.mtsHelp.Text = "&Help"
        '
        'mtsManual
        '
        Me.mtsManual.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TJUSBToolStripMenuItem})
        Me.mtsManual.Name = "mtsManual"
        Me.mtsManual.Size = New System.Drawing.Size(188, 22)
        Me.mtsManual.Text = "Online Manual"
        '
        'TJUSBToolStripMenuItem
        '
        Me.TJUSBToolStripMenuItem.Name = "TJUSBToolStripMenuItem"
        Me.TJUSBToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.TJUSBToolStripMenuItem.Text = "RH/TJ/UTC/PX409/IR-USB"
        '
        'mtsTechSupport
        '
        Me.mtsTechSupport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtsOnline, Me.mtsPhone})
        Me.mtsTechSupport.Name = "mtsTechSupport"
        Me.mtsTechSupport.Size = New System.Drawing.Size(188, 22)
        Me.mtsTechSupport.Text = "Technical Support"
        '
        'mtsOnline
        '
        Me.mtsOnline.Name = "mtsOnline"
        Me.mtsOnline.Size = New System.Drawing.Size(181, 22)
        Me.mtsOnline.Text = "Online (vendor.example)"
        '
        'mtsPhone
        '
        Me.mtsPhone.Name = "mtsPhone"
        Me.mtsPhone.Size = New System.Drawing.Size(181, 22)
        Me.mtsPhone.Text = "Phone..."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(185, 6)
        '
        'mtsAbout
        '
        Me.mtsAbout.Name = "mtsAbout"
        Me.mtsAbout.Size = New System.Drawing.Size(188, 22)
        Me.mtsAbout.Text = "&About..."
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check For Updates..."
        '
        'tmrBlink
        '
        Me.tmrBlink.Interval = 500
        '
        'tmrDTO
        '
        Me.tmrDTO.Interval = 1000
        '
        'cmsChannel
        '
        Me.cmsChannel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsConfigure, Me.ToolStripSeparator12, Me.cmsHide, Me.cmsHideAll, Me.cmsShowAll})
        Me.cmsChannel.Name = "ContextMenuStrip1"
        Me.cmsChannel.Size = New System.Drawing.Size(149, 98)
        '
        'cmsConfigure
        '
        Me.cmsConfigure.Name = "cmsConfigure"
        Me.cmsConfigure.Size = New System.Drawing.Size(148, 22)
        Me.cmsConfigure.Text = "Configure"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(145, 6)
        '
        'cmsHide
        '
        Me.cmsHide.Name = "cmsHide"
        Me.cmsHide.Size = New System.Drawing.Size(148, 22)
        Me.cmsHide.Text = "Hide"
        '
        'cmsHideAll
        '
        Me.cmsHideAll.Name = "cmsHideAll"
        Me.cmsHideAll.Size = New System.Drawing.Size(148, 22)
        Me.cmsHideAll.Text = "Hide Inactive"
        '
        'cmsShowAll
        '
        Me.cmsShowAll.Name = "cmsShowAll"
        Me.cmsShowAll.Size = New System.Drawing.Size(148, 22)
        Me.cmsShowAll.Text = "Show All"
        '
        'tmrRTChart
        '
        Me.tmrRTChart.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnLogAdjust
        '
        Me.btnLogAdjust.Location = New System.Drawing.Point(190, 69)
        Me.btnLogAdjust.Name = "btnLogAdjust"
        Me.btnLogAdjust.Size = New System.Drawing.Size(78, 22)
        Me.btnLogAdjust.TabIndex = 21
        Me.btnLogAdjust.Text = "Adjust"
        Me.ToolTip1.SetToolTip(Me.btnLogAdjust, "Adjusts column width to fit the data in the columns.")
        Me.btnLogAdjust.UseVisualStyleBackColor = True
        '
        'btnLogSS
        '
        Me.btnLogSS.Location = New System.Drawing.Point(22, 69)
        Me.btnLogSS.Name = "btnLogSS"
        Me.btnLogSS.Size = New System.Drawing.Size(78, 22)
        Me.btnLogSS.TabIndex = 11
        Me.btnLogSS.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.btnLogSS, "Starts or stops data logging.")
        Me.btnLogSS.UseVisualStyleBackColor = True
        '
        'btnLogClear
        '
        Me.btnLogClear.Location = New System.Drawing.Point(106, 69)
        Me.btnLogClear.Name = "btnLogClear"
        Me.btnLogClear.Size = New System.Drawing.Size(78, 22)
        Me.btnLogClear.TabIndex = 10
        Me.btnLogClear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnLogClear, "Removes (deletes) all data from the data log" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and the chart.")
        Me.btnLogClear.UseVisualStyleBackColor = True
        '
        'btnChartClear
        '
        Me.btnChartClear.Location = New System.Drawing.Point(106, 69)
        Me.btnChartClear.Name = "btnChartClear"
        Me.btnChartClear.Size = New System.Drawing.Size(78, 22)
        Me.btnChartClear.TabIndex = 5
        Me.btnChartClear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnChartClear, "Removes (deletes) all data from the chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and the data log.")
        Me.btnChartClear.UseVisualStyleBackColor = True
        '
        'btnChartSS
        '
        Me.btnChartSS.Location = New System.Drawing.Point(22, 69)
        Me.btnChartSS.Name = "btnChartSS"
        Me.btnChartSS.Size = New System.Drawing.Size(78, 22)
        Me.btnChartSS.TabIndex = 7
        Me.btnChartSS.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.btnChartSS, "Starts or stops data logging.")
        Me.btnChartSS.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblStatusLog, Me.lblChannel, Me.lblCursorPoint, Me.lblCursorX, Me.lblCursorY, Me.lblPercent})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 698)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(840, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = False
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(111, 17)
        '
        'lblStatusLog
        '
        Me.lblStatusLog.AutoSize = False
        Me.lblStatusLog.Name = "lblStatusLog"
        Me.lblStatusLog.Size = New System.Drawing.Size(111, 17)
        '
        'lblChannel
        '
        Me.lblChannel.AutoSize = False
        Me.lblChannel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblChannel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(111, 17)
        Me.lblChannel.Visible = False
        '
        'lblCursorPoint
        '
        Me.lblCursorPoint.AutoSize = False
        Me.lblCursorPoint.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblCursorPoint.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblCursorPoint.Name = "lblCursorPoint"
        Me.lblCursorPoint.Size = New System.Drawing.Size(80, 17)
        Me.lblCursorPoint.Visible = False
        '
        'lblCursorX
        '
        Me.lblCursorX.AutoSize = False
        Me.lblCursorX.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblCursorX.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblCursorX.Name = "lblCursorX"
        Me.lblCursorX.Size = New System.Drawing.Size(130, 17)
        Me.lblCursorX.Visible = False
        '
        'lblCursorY
        '
        Me.lblCursorY.AutoSize = False
        Me.lblCursorY.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblCursorY.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblCursorY.Name = "lblCursorY"
        Me.lblCursorY.Size = New System.Drawing.Size(125, 17)
        Me.lblCursorY.Visible = False
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = False
        Me.lblPercent.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblPercent.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(126, 17)
        Me.lblPercent.Visible = False
        '
        'cmsChart
        '
        Me.cmsChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsZoomIn, Me.cmsZoomOut, Me.cmsResetChartSize, Me.cmsResetAxis, Me.ToolStripSeparator8, Me.cmsMouseZoom, Me.cmsDataZoom, Me.cmsPan, Me.ToolStripSeparator9, Me.cmsFloatCursor, Me.cmsTrackCursor, Me.ToolStripSeparator16, Me.cmsLineOptions})
        Me.cmsChart.Name = "ContextMenuStrip1"
        Me.cmsChart.Size = New System.Drawing.Size(212, 242)
        '
        'cmsZoomIn
        '
        Me.cmsZoomIn.Name = "cmsZoomIn"
        Me.cmsZoomIn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.cmsZoomIn.Size = New System.Drawing.Size(211, 22)
        Me.cmsZoomIn.Text = "Zoom In"
        '
        'cmsZoomOut
        '
        Me.cmsZoomOut.Name = "cmsZoomOut"
        Me.cmsZoomOut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.cmsZoomOut.Size = New System.Drawing.Size(211, 22)
        Me.cmsZoomOut.Text = "Zoom Out"
        '
        'cmsResetChartSize
        '
        Me.cmsResetChartSize.Name = "cmsResetChartSize"
        Me.cmsResetChartSize.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.cmsResetChartSize.Size = New System.Drawing.Size(211, 22)
        Me.cmsResetChartSize.Text = "Default Chart Size"
        '
        'cmsResetAxis
        '
        Me.cmsResetAxis.Name = "cmsResetAxis"
        Me.cmsResetAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmsResetAxis.ShortcutKeyDisplayString = ""
        Me.cmsResetAxis.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.cmsResetAxis.Size = New System.Drawing.Size(211, 22)
        Me.cmsResetAxis.Text = "Reset Axes"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(208, 6)
        '
        'cmsMouseZoom
        '
        Me.cmsMouseZoom.Name = "cmsMouseZoom"
        Me.cmsMouseZoom.Size = New System.Drawing.Size(211, 22)
        Me.cmsMouseZoom.Text = "Chart (Mouse) Zoom"
        '
        'cmsDataZoom
        '
        Me.cmsDataZoom.Name = "cmsDataZoom"
        Me.cmsDataZoom.Size = New System.Drawing.Size(211, 22)
        Me.cmsDataZoom.Text = "Data (Box) Zoom"
        '
        'cmsPan
        '
        Me.cmsPan.Name = "cmsPan"
        Me.cmsPan.Size = New System.Drawing.Size(211, 22)
        Me.cmsPan.Text = "Pan"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(208, 6)
        '
        'cmsFloatCursor
        '
        Me.cmsFloatCursor.Name = "cmsFloatCursor"
        Me.cmsFloatCursor.Size = New System.Drawing.Size(211, 22)
        Me.cmsFloatCursor.Text = "Floating Data Cursor"
        '
        'cmsTrackCursor
        '
        Me.cmsTrackCursor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbocmsTrackCursor, Me.ApplyChangesToolStripMenuItem})
        Me.cmsTrackCursor.Name = "cmsTrackCursor"
        Me.cmsTrackCursor.Size = New System.Drawing.Size(211, 22)
        Me.cmsTrackCursor.Text = "Tracking Data Cursor"
        '
        'cbocmsTrackCursor
        '
        Me.cbocmsTrackCursor.Items.AddRange(New Object() {"Channel 1", "Channel 2", "Channel 3", "Channel 4", "Channel 5", "Channel 6"})
        Me.cbocmsTrackCursor.Name = "cbocmsTrackCursor"
        Me.cbocmsTrackCursor.Size = New System.Drawing.Size(121, 21)
        Me.cbocmsTrackCursor.ToolTipText = "Select Channel number to track" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with the tracking" & _
            " cursor." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ApplyChangesToolStripMenuItem
        '
        Me.ApplyChangesToolStripMenuItem.Name = "ApplyChangesToolStripMenuItem"
        Me.ApplyChangesToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ApplyChangesToolStripMenuItem.Text = "Apply Changes"
        Me.ApplyChangesToolStripMenuItem.ToolTipText = "Applies changes and closes the dropdown menu."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(208, 6)
        '
        'cmsLineOptions
        '
        Me.cmsLineOptions.Name = "cmsLineOptions"
        Me.cmsLineOptions.Size = New System.Drawing.Size(211, 22)
        Me.cmsLineOptions.Text = "Line Options..."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(840, 674)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TLP1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(832, 648)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Channels"
        '
        'TLP1
        '
        Me.TLP1.AutoScroll = True
        Me.TLP1.AutoScrollMinSize = New System.Drawing.Size(800, 600)
        Me.TLP1.AutoSize = True
        Me.TLP1.ColumnCount = 4
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLP1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP1.Location = New System.Drawing.Point(3, 3)
        Me.TLP1.Name = "TLP1"
        Me.TLP1.RowCount = 3
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLP1.Size = New System.Drawing.Size(826, 642)
        Me.TLP1.TabIndex = 5
        Me.TLP1.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.TLPChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(832, 648)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Chart"
        '
        'TLPChart
        '
        Me.TLPChart.ColumnCount = 1
        Me.TLPChart.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.90909!))
        Me.TLPChart.Controls.Add(Me.Panel4, 0, 1)
        Me.TLPChart.Controls.Add(Me.Panel5, 0, 0)
        Me.TLPChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPChart.Location = New System.Drawing.Point(3, 3)
        Me.TLPChart.Name = "TLPChart"
        Me.TLPChart.RowCount = 2
        Me.TLPChart.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLPChart.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPChart.Size = New System.Drawing.Size(826, 642)
        Me.TLPChart.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 103)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(820, 536)
        Me.Panel4.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.btnChartAxes)
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Controls.Add(Me.btnChartClear)
        Me.Panel5.Controls.Add(Me.btnChartSS)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(820, 94)
        Me.Panel5.TabIndex = 2
        '
        'btnChartAxes
        '
        Me.btnChartAxes.Location = New System.Drawing.Point(190, 69)
        Me.btnChartAxes.Name = "btnChartAxes"
        Me.btnChartAxes.Size = New System.Drawing.Size(97, 22)
        Me.btnChartAxes.TabIndex = 46
        Me.btnChartAxes.Text = "Configure Axes"
        Me.btnChartAxes.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblCLegend)
        Me.Panel1.Controls.Add(Me.txtCLegend)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(382, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(438, 94)
        Me.Panel1.TabIndex = 44
        '
        'lblCLegend
        '
        Me.lblCLegend.AutoSize = True
        Me.lblCLegend.Location = New System.Drawing.Point(14, 32)
        Me.lblCLegend.Name = "lblCLegend"
        Me.lblCLegend.Size = New System.Drawing.Size(46, 13)
        Me.lblCLegend.TabIndex = 29
        Me.lblCLegend.Text = "Legend:"
        '
        'txtCLegend
        '
        Me.txtCLegend.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCLegend.CausesValidation = False
        Me.txtCLegend.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtCLegend.HideSelection = False
        Me.txtCLegend.Location = New System.Drawing.Point(70, 3)
        Me.txtCLegend.Multiline = True
        Me.txtCLegend.Name = "txtCLegend"
        Me.txtCLegend.ReadOnly = True
        Me.txtCLegend.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCLegend.ShortcutsEnabled = False
        Me.txtCLegend.Size = New System.Drawing.Size(366, 84)
        Me.txtCLegend.TabIndex = 45
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.TLPLog)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(832, 648)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Data Log"
        '
        'TLPLog
        '
        Me.TLPLog.AutoSize = True
        Me.TLPLog.BackColor = System.Drawing.SystemColors.Control
        Me.TLPLog.ColumnCount = 1
        Me.TLPLog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPLog.Controls.Add(Me.Panel2, 0, 0)
        Me.TLPLog.Controls.Add(Me.Panel3, 0, 1)
        Me.TLPLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPLog.Location = New System.Drawing.Point(3, 3)
        Me.TLPLog.Name = "TLPLog"
        Me.TLPLog.RowCount = 2
        Me.TLPLog.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLPLog.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPLog.Size = New System.Drawing.Size(826, 642)
        Me.TLPLog.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.btnLogAdjust)
        Me.Panel2.Controls.Add(Me.chkAutoScroll)
        Me.Panel2.Controls.Add(Me.btnLogSS)
        Me.Panel2.Controls.Add(Me.btnLogClear)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(820, 94)
        Me.Panel2.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.txtLogLegend)
        Me.Panel9.Controls.Add(Me.Label4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(382, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(438, 94)
        Me.Panel9.TabIndex = 48
        '
        'txtLogLegend
        '
        Me.txtLogLegend.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtLogLegend.CausesValidation = False
        Me.txtLogLegend.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtLogLegend.Location = New System.Drawing.Point(70, 3)
        Me.txtLogLegend.Multiline = True
        Me.txtLogLegend.Name = "txtLogLegend"
        Me.txtLogLegend.ReadOnly = True
        Me.txtLogLegend.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLogLegend.ShortcutsEnabled = False
        Me.txtLogLegend.Size = New System.Drawing.Size(366, 84)
        Me.txtLogLegend.TabIndex = 47
        Me.txtLogLegend.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Legend:"
        '
        'chkAutoScroll
        '
        Me.chkAutoScroll.AutoSize = True
        Me.chkAutoScroll.Location = New System.Drawing.Point(22, 35)
        Me.chkAutoScroll.Name = "chkAutoScroll"
        Me.chkAutoScroll.Size = New System.Drawing.Size(107, 17)
        Me.chkAutoScroll.TabIndex = 12
        Me.chkAutoScroll.Text = "Auto Scroll Rows"
        Me.chkAutoScroll.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.DataGridView1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(820, 536)
        Me.Panel3.TabIndex = 1
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(820, 536)
        Me.DataGridView1.TabIndex = 8
        '
        'dlgPrintPreview
        '
        Me.dlgPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.ClientSize = New System.Drawing.Size(398, 298)
        Me.dlgPrintPreview.Enabled = True
        Me.dlgPrintPreview.Icon = CType(resources.GetObject("dlgPrintPreview.Icon"), System.Drawing.Icon)
        Me.dlgPrintPreview.Name = "PrintPreviewDialog1"
        Me.dlgPrintPreview.Visible = False
        '
        'dlgPrint
        '
        Me.dlgPrint.AllowCurrentPage = True
        Me.dlgPrint.AllowPrintToFile = False
        Me.dlgPrint.AllowSelection = True
        Me.dlgPrint.AllowSomePages = True
        Me.dlgPrint.UseEXDialog = True
        '
        'tmrXmit
        '
        Me.tmrXmit.Interval = 5000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(840, 720)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZENTATOR Central - Example Instruments"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.cmsChannel.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.cmsChart.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TLPChart.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TLPLog.ResumeLayout(False)
        Me.TLPLog.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
