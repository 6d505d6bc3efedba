<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStartLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStartLog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.chkAmb = New System.Windows.Forms.CheckBox
        Me.lblChannel = New System.Windows.Forms.Label
        Me.chkVisible = New System.Windows.Forms.CheckBox
        Me.lstChannel = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboDataPoints = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboInterval = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbContinue = New System.Windows.Forms.RadioButton
        Me.rbStop = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblSeconds = New System.Windows.Forms.Label
        Me.lblMinutes = New System.Windows.Forms.Label
        Me.lblHours = New System.Windows.Forms.Label
        Me.lblDays = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtColor = New System.Windows.Forms.TextBox
        Me.btnProcColor = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAmb = New System.Windows.Forms.TextBox
        Me.btnAmbColor = New System.Windows.Forms.Button
        Me.rbProcLeftAxis = New System.Windows.Forms.RadioButton
        Me.rbProcRightAxis = New System.Windows.Forms.RadioButton
        Me.grpAxis = New System.Windows.Forms.GroupBox
        Me.pnlProcAxis = New System.Windows.Forms.Panel
        Me.pnlAmbAxis = New System.Windows.Forms.Panel
        Me.rbAmbLeftAxis = New System.Windows.Forms.RadioButton
        Me.rbAmbRightAxis = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpColor.SuspendLayout()
        Me.grpAxis.SuspendLayout()
        Me.pnlProcAxis.SuspendLayout()
        Me.pnlAmbAxis.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(343, 414)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.chkAmb)
        Me.grpOptions.Controls.Add(Me.lblChannel)
        Me.grpOptions.Controls.Add(Me.chkVisible)
        Me.grpOptions.Location = New System.Drawing.Point(15, 201)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(209, 116)
        Me.grpOptions.TabIndex = 9
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'chkAmb
        '
        Me.chkAmb.AutoSize = True
        Me.chkAmb.Location = New System.Drawing.Point(9, 90)
        Me.chkAmb.Name = "chkAmb"
        Me.chkAmb.Size = New System.Drawing.Size(102, 17)
        Me.chkAmb.TabIndex = 8
        Me.chkAmb.Text = "Include Ambient"
        Me.chkAmb.UseVisualStyleBackColor = True
        '
        'lblChannel
        '
        Me.lblChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel.Location = New System.Drawing.Point(6, 16)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(197, 39)
        Me.lblChannel.TabIndex = 7
        Me.lblChannel.Text = "Channel"
        '
        'chkVisible
        '
        Me.chkVisible.AutoSize = True
        Me.chkVisible.Location = New System.Drawing.Point(9, 67)
        Me.chkVisible.Name = "chkVisible"
        Me.chkVisible.Size = New System.Drawing.Size(99, 17)
        Me.chkVisible.TabIndex = 5
        Me.chkVisible.Text = "Visible on Chart"
        Me.chkVisible.UseVisualStyleBackColor = True
        '
        'lstChannel
        '
        Me.lstChannel.FormattingEnabled = True
        Me.lstChannel.HorizontalScrollbar = True
        Me.lstChannel.Location = New System.Drawing.Point(15, 34)
        Me.lstChannel.Name = "lstChannel"
        Me.lstChannel.Size = New System.Drawing.Size(209, 154)
        Me.lstChannel.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Select Channels to Record:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboDataPoints)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cboInterval)
        Me.GroupBox2.Location = New System.Drawing.Point(230, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 83)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Interval"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Total Data Points:"
        '
        'cboDataPoints
        '
        Me.cboDataPoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataPoints.FormattingEnabled = True
        Me.cboDataPoints.Items.AddRange(New Object() {"1000", "2000", "4000", "8000", "16000", "32000"})
        Me.cboDataPoints.Location = New System.Drawing.Point(136, 56)
        Me.cboDataPoints.Name = "cboDataPoints"
        Me.cboDataPoints.Size = New System.Drawing.Size(85, 21)
        Me.cboDataPoints.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Time/Sample:"
        '
        'cboInterval
        '
        Me.cboInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInterval.FormattingEnabled = True
        Me.cboInterval.Items.AddRange(New Object() {"1 Second", "5 Seconds", "10 Seconds", "15 Seconds", "30 Seconds", "1 Minute", "5 Minutes", "10 Minutes", "15 Minutes", "30 Minutes", "1 Hour"})
        Me.cboInterval.Location = New System.Drawing.Point(102, 16)
        Me.cboInterval.Name = "cboInterval"
        Me.cboInterval.Size = New System.Drawing.Size(119, 21)
        Me.cboInterval.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbContinue)
        Me.GroupBox3.Controls.Add(Me.rbStop)
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Location = New System.Drawing.Point(230, 107)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(255, 139)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Total Logging/Plotting Time Period"
        '
        'rbContinue
        '
        Me.rbContinue.AutoSize = True
        Me.rbContinue.Location = New System.Drawing.Point(9, 116)
        Me.rbContinue.Name = "rbContinue"
        Me.rbContinue.Size = New System.Drawing.Size(150, 17)
        Me.rbContinue.TabIndex = 9
        Me.rbContinue.Text = "Continuous Real Time Plot"
        Me.ToolTip1.SetToolTip(Me.rbContinue, "Session continues after 'Total Data Points', but shifts " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "out the oldest data point for ea" & _
                "ch new point added" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in a scrolling time window fassion.")
        Me.rbContinue.UseVisualStyleBackColor = True
        '
        'rbStop
        '
        Me.rbStop.AutoSize = True
        Me.rbStop.Checked = True
        Me.rbStop.Location = New System.Drawing.Point(9, 94)
        Me.rbStop.Name = "rbStop"
        Me.rbStop.Size = New System.Drawing.Size(168, 17)
        Me.rbStop.TabIndex = 8
        Me.rbStop.TabStop = True
        Me.rbStop.Text = "Stop After Period Has Elapsed"
        Me.ToolTip1.SetToolTip(Me.rbStop, "Session ends after 'Total Data Points' have" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "been taken.  This corresponds to the total" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "logging/plotting ti" & _
                "me period shown above.")
        Me.rbStop.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Outset]
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.0084!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.68908!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.47059!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.41176!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblSeconds, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMinutes, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblHours, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDays, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 28)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(240, 46)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'lblSeconds
        '
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeconds.Location = New System.Drawing.Point(172, 24)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(63, 20)
        Me.lblSeconds.TabIndex = 7
        Me.lblSeconds.Text = "0"
        Me.lblSeconds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMinutes.Location = New System.Drawing.Point(109, 24)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Size = New System.Drawing.Size(55, 20)
        Me.lblMinutes.TabIndex = 6
        Me.lblMinutes.Text = "0"
        Me.lblMinutes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHours
        '
        Me.lblHours.AutoSize = True
        Me.lblHours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHours.Location = New System.Drawing.Point(55, 24)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(46, 20)
        Me.lblHours.TabIndex = 5
        Me.lblHours.Text = "0"
        Me.lblHours.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDays.Location = New System.Drawing.Point(5, 24)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(42, 20)
        Me.lblDays.TabIndex = 4
        Me.lblDays.Text = "0"
        Me.lblDays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(172, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Seconds:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(109, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Minutes:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(55, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Hours:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Days:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.Label8)
        Me.grpColor.Controls.Add(Me.txtColor)
        Me.grpColor.Controls.Add(Me.btnProcColor)
        Me.grpColor.Controls.Add(Me.Label10)
        Me.grpColor.Controls.Add(Me.txtAmb)
        Me.grpColor.Controls.Add(Me.btnAmbColor)
        Me.grpColor.Location = New System.Drawing.Point(230, 252)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(255, 65)
        Me.grpColor.TabIndex = 12
        Me.grpColor.TabStop = False
        Me.grpColor.Text = "Line Color"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Process:"
        '
        'txtColor
        '
        Me.txtColor.Location = New System.Drawing.Point(9, 32)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.Size = New System.Drawing.Size(45, 20)
        Me.txtColor.TabIndex = 8
        '
        'btnProcColor
        '
        Me.btnProcColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcColor.Location = New System.Drawing.Point(60, 31)
        Me.btnProcColor.Name = "btnProcColor"
        Me.btnProcColor.Size = New System.Drawing.Size(26, 23)
        Me.btnProcColor.TabIndex = 7
        Me.btnProcColor.Text = "..."
        Me.btnProcColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnProcColor.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(133, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Ambient:"
        '
        'txtAmb
        '
        Me.txtAmb.Location = New System.Drawing.Point(135, 31)
        Me.txtAmb.Name = "txtAmb"
        Me.txtAmb.Size = New System.Drawing.Size(45, 20)
        Me.txtAmb.TabIndex = 4
        '
        'btnAmbColor
        '
        Me.btnAmbColor.Location = New System.Drawing.Point(186, 30)
        Me.btnAmbColor.Name = "btnAmbColor"
        Me.btnAmbColor.Size = New System.Drawing.Size(26, 23)
        Me.btnAmbColor.TabIndex = 3
        Me.btnAmbColor.Text = "..."
        Me.btnAmbColor.UseVisualStyleBackColor = True
        '
        'rbProcLeftAxis
        '
        Me.rbProcLeftAxis.AutoSize = True
        Me.rbProcLeftAxis.Checked = True
        Me.rbProcLeftAxis.Location = New System.Drawing.Point(35, 4)
        Me.rbProcLeftAxis.Name = "rbProcLeftAxis"
        Me.rbProcLeftAxis.Size = New System.Drawing.Size(142, 17)
        Me.rbProcLeftAxis.TabIndex = 9
        Me.rbProcLeftAxis.TabStop = True
        Me.rbProcLeftAxis.Text = "Plot Process on Left Axis"
        Me.rbProcLeftAxis.UseVisualStyleBackColor = True
        '
        'rbProcRightAxis
        '
        Me.rbProcRightAxis.AutoSize = True
        Me.rbProcRightAxis.Location = New System.Drawing.Point(258, 4)
        Me.rbProcRightAxis.Name = "rbProcRightAxis"
        Me.rbProcRightAxis.Size = New System.Drawing.Size(149, 17)
        Me.rbProcRightAxis.TabIndex = 9
        Me.rbProcRightAxis.Text = "Plot Process on Right Axis"
        Me.rbProcRightAxis.UseVisualStyleBackColor = True
        '
        'grpAxis
        '
        Me.grpAxis.Controls.Add(Me.pnlProcAxis)
        Me.grpAxis.Controls.Add(Me.pnlAmbAxis)
        Me.grpAxis.Location = New System.Drawing.Point(15, 323)
        Me.grpAxis.Name = "grpAxis"
        Me.grpAxis.Size = New System.Drawing.Size(470, 85)
        Me.grpAxis.TabIndex = 13
        Me.grpAxis.TabStop = False
        Me.grpAxis.Text = "Axis"
        '
        'pnlProcAxis
        '
        Me.pnlProcAxis.Controls.Add(Me.rbProcRightAxis)
        Me.pnlProcAxis.Controls.Add(Me.rbProcLeftAxis)
        Me.pnlProcAxis.Location = New System.Drawing.Point(9, 19)
        Me.pnlProcAxis.Name = "pnlProcAxis"
        Me.pnlProcAxis.Size = New System.Drawing.Size(427, 24)
        Me.pnlProcAxis.TabIndex = 11
        '
        'pnlAmbAxis
        '
        Me.pnlAmbAxis.Controls.Add(Me.rbAmbLeftAxis)
        Me.pnlAmbAxis.Controls.Add(Me.rbAmbRightAxis)
        Me.pnlAmbAxis.Location = New System.Drawing.Point(9, 46)
        Me.pnlAmbAxis.Name = "pnlAmbAxis"
        Me.pnlAmbAxis.Size = New System.Drawing.Size(427, 24)
        Me.pnlAmbAxis.TabIndex = 10
        '
        'rbAmbLeftAxis
        '
        Me.rbAmbLeftAxis.AutoSize = True
        Me.rbAmbLeftAxis.Checked = True
        Me.rbAmbLeftAxis.Location = New System.Drawing.Point(35, 3)
        Me.rbAmbLeftAxis.Name = "rbAmbLeftAxis"
        Me.rbAmbLeftAxis.Size = New System.Drawing.Size(142, 17)
        Me.rbAmbLeftAxis.TabIndex = 9
        Me.rbAmbLeftAxis.TabStop = True
        Me.rbAmbLeftAxis.Text = "Plot Ambient on Left Axis"
        Me.rbAmbLeftAxis.UseVisualStyleBackColor = True
        '
        'rbAmbRightAxis
        '
        Me.rbAmbRightAxis.AutoSize = True
        Me.rbAmbRightAxis.Location = New System.Drawing.Point(258, 3)
        Me.rbAmbRightAxis.Name = "rbAmbRightAxis"
        Me.rbAmbRightAxis.Size = New System.Drawing.Size(149, 17)
        Me.rbAmbRightAxis.TabIndex = 9
        Me.rbAmbRightAxis.Text = "Plot Ambient on Right Axis"
        Me.rbAmbRightAxis.UseVisualStyleBackColor = True
        '
        'dlgStartLog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(501, 455)
        Me.Controls.Add(Me.grpAxis)
        Me.Controls.Add(Me.grpColor)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.lstChannel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStartLog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Start Data Logging/Plotting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.grpAxis.ResumeLayout(False)
        Me.pnlProcAxis.ResumeLayout(False)
        Me.pnlProcAxis.PerformLayout()
        Me.pnlAmbAxis.ResumeLayout(False)
        Me.pnlAmbAxis.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents lstChannel As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboInterval As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbContinue As System.Windows.Forms.RadioButton
    Friend WithEvents rbStop As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboDataPoints As System.Windows.Forms.ComboBox
    Friend WithEvents chkVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents chkAmb As System.Windows.Forms.CheckBox
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents btnProcColor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAmb As System.Windows.Forms.TextBox
    Friend WithEvents btnAmbColor As System.Windows.Forms.Button
    Friend WithEvents rbProcRightAxis As System.Windows.Forms.RadioButton
    Friend WithEvents rbProcLeftAxis As System.Windows.Forms.RadioButton
    Friend WithEvents grpAxis As System.Windows.Forms.GroupBox
    Friend WithEvents rbAmbLeftAxis As System.Windows.Forms.RadioButton
    Friend WithEvents rbAmbRightAxis As System.Windows.Forms.RadioButton
    Friend WithEvents pnlProcAxis As System.Windows.Forms.Panel
    Friend WithEvents pnlAmbAxis As System.Windows.Forms.Panel

End Class
