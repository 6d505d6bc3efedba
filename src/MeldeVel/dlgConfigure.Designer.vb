<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgConfigure
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblSerialL = New System.Windows.Forms.Label()
        Me.cboSerial = New System.Windows.Forms.ComboBox()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.lblDescriptionL = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.chkHide = New System.Windows.Forms.CheckBox()
        Me.grpAlarm = New System.Windows.Forms.GroupBox()
        Me.chkAlarmHi = New System.Windows.Forms.CheckBox()
        Me.updnAlarmHi = New System.Windows.Forms.NumericUpDown()
        Me.chkAlarmLo = New System.Windows.Forms.CheckBox()
        Me.updnAlarmLo = New System.Windows.Forms.NumericUpDown()
        Me.lblAlarmUnits = New System.Windows.Forms.Label()
        Me.grpOffset = New System.Windows.Forms.GroupBox()
        Me.lblOffsetProcL = New System.Windows.Forms.Label()
        Me.updnOffsetProc = New System.Windows.Forms.NumericUpDown()
        Me.lblOffsetAmbL = New System.Windows.Forms.Label()
        Me.updnOffsetAmb = New System.Windows.Forms.NumericUpDown()
        Me.lblOffsetUnits = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpAlarm.SuspendLayout()
        Me.grpOffset.SuspendLayout()
        CType(Me.updnAlarmHi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnAlarmLo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnOffsetProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnOffsetAmb, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(222, 264)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'lblSerialL
        '
        Me.lblSerialL.Location = New System.Drawing.Point(12, 15)
        Me.lblSerialL.Name = "lblSerialL"
        Me.lblSerialL.Size = New System.Drawing.Size(92, 17)
        Me.lblSerialL.TabIndex = 1
        Me.lblSerialL.Text = "Unit Serial:"
        Me.lblSerialL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSerial
        '
        Me.cboSerial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSerial.Location = New System.Drawing.Point(110, 13)
        Me.cboSerial.Name = "cboSerial"
        Me.cboSerial.Size = New System.Drawing.Size(150, 21)
        Me.cboSerial.TabIndex = 2
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Location = New System.Drawing.Point(270, 12)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(98, 23)
        Me.btnAdvanced.TabIndex = 3
        Me.btnAdvanced.Text = "Advanced..."
        '
        'lblDescriptionL
        '
        Me.lblDescriptionL.Location = New System.Drawing.Point(12, 44)
        Me.lblDescriptionL.Name = "lblDescriptionL"
        Me.lblDescriptionL.Size = New System.Drawing.Size(92, 17)
        Me.lblDescriptionL.TabIndex = 4
        Me.lblDescriptionL.Text = "Description:"
        Me.lblDescriptionL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(110, 42)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(258, 20)
        Me.txtDescription.TabIndex = 5
        '
        'chkHide
        '
        Me.chkHide.Location = New System.Drawing.Point(110, 68)
        Me.chkHide.Name = "chkHide"
        Me.chkHide.Size = New System.Drawing.Size(160, 20)
        Me.chkHide.TabIndex = 6
        Me.chkHide.Text = "Hide this channel"
        '
        'grpAlarm
        '
        Me.grpAlarm.Controls.Add(Me.lblAlarmUnits)
        Me.grpAlarm.Controls.Add(Me.updnAlarmLo)
        Me.grpAlarm.Controls.Add(Me.chkAlarmLo)
        Me.grpAlarm.Controls.Add(Me.updnAlarmHi)
        Me.grpAlarm.Controls.Add(Me.chkAlarmHi)
        Me.grpAlarm.Location = New System.Drawing.Point(12, 94)
        Me.grpAlarm.Name = "grpAlarm"
        Me.grpAlarm.Size = New System.Drawing.Size(356, 78)
        Me.grpAlarm.TabIndex = 7
        Me.grpAlarm.TabStop = False
        Me.grpAlarm.Text = "Alarms"
        '
        'chkAlarmHi
        '
        Me.chkAlarmHi.Location = New System.Drawing.Point(10, 20)
        Me.chkAlarmHi.Name = "chkAlarmHi"
        Me.chkAlarmHi.Size = New System.Drawing.Size(64, 20)
        Me.chkAlarmHi.TabIndex = 0
        Me.chkAlarmHi.Text = "High"
        '
        'updnAlarmHi
        '
        Me.updnAlarmHi.DecimalPlaces = 1
        Me.updnAlarmHi.Location = New System.Drawing.Point(80, 20)
        Me.updnAlarmHi.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.updnAlarmHi.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.updnAlarmHi.Name = "updnAlarmHi"
        Me.updnAlarmHi.Size = New System.Drawing.Size(90, 20)
        Me.updnAlarmHi.TabIndex = 1
        '
        'chkAlarmLo
        '
        Me.chkAlarmLo.Location = New System.Drawing.Point(10, 48)
        Me.chkAlarmLo.Name = "chkAlarmLo"
        Me.chkAlarmLo.Size = New System.Drawing.Size(64, 20)
        Me.chkAlarmLo.TabIndex = 2
        Me.chkAlarmLo.Text = "Low"
        '
        'updnAlarmLo
        '
        Me.updnAlarmLo.DecimalPlaces = 1
        Me.updnAlarmLo.Location = New System.Drawing.Point(80, 48)
        Me.updnAlarmLo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.updnAlarmLo.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.updnAlarmLo.Name = "updnAlarmLo"
        Me.updnAlarmLo.Size = New System.Drawing.Size(90, 20)
        Me.updnAlarmLo.TabIndex = 3
        '
        'lblAlarmUnits
        '
        Me.lblAlarmUnits.Location = New System.Drawing.Point(180, 34)
        Me.lblAlarmUnits.Name = "lblAlarmUnits"
        Me.lblAlarmUnits.Size = New System.Drawing.Size(80, 17)
        Me.lblAlarmUnits.TabIndex = 4
        '
        'grpOffset
        '
        Me.grpOffset.Controls.Add(Me.lblOffsetUnits)
        Me.grpOffset.Controls.Add(Me.updnOffsetAmb)
        Me.grpOffset.Controls.Add(Me.lblOffsetAmbL)
        Me.grpOffset.Controls.Add(Me.updnOffsetProc)
        Me.grpOffset.Controls.Add(Me.lblOffsetProcL)
        Me.grpOffset.Location = New System.Drawing.Point(12, 178)
        Me.grpOffset.Name = "grpOffset"
        Me.grpOffset.Size = New System.Drawing.Size(356, 78)
        Me.grpOffset.TabIndex = 8
        Me.grpOffset.TabStop = False
        Me.grpOffset.Text = "Calibration Offsets"
        '
        'lblOffsetProcL
        '
        Me.lblOffsetProcL.Location = New System.Drawing.Point(6, 22)
        Me.lblOffsetProcL.Name = "lblOffsetProcL"
        Me.lblOffsetProcL.Size = New System.Drawing.Size(68, 17)
        Me.lblOffsetProcL.TabIndex = 0
        Me.lblOffsetProcL.Text = "Process:"
        Me.lblOffsetProcL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'updnOffsetProc
        '
        Me.updnOffsetProc.DecimalPlaces = 1
        Me.updnOffsetProc.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updnOffsetProc.Location = New System.Drawing.Point(80, 20)
        Me.updnOffsetProc.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.updnOffsetProc.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.updnOffsetProc.Name = "updnOffsetProc"
        Me.updnOffsetProc.Size = New System.Drawing.Size(90, 20)
        Me.updnOffsetProc.TabIndex = 1
        '
        'lblOffsetAmbL
        '
        Me.lblOffsetAmbL.Location = New System.Drawing.Point(6, 50)
        Me.lblOffsetAmbL.Name = "lblOffsetAmbL"
        Me.lblOffsetAmbL.Size = New System.Drawing.Size(68, 17)
        Me.lblOffsetAmbL.TabIndex = 2
        Me.lblOffsetAmbL.Text = "Ambient:"
        Me.lblOffsetAmbL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'updnOffsetAmb
        '
        Me.updnOffsetAmb.DecimalPlaces = 1
        Me.updnOffsetAmb.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updnOffsetAmb.Location = New System.Drawing.Point(80, 48)
        Me.updnOffsetAmb.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.updnOffsetAmb.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.updnOffsetAmb.Name = "updnOffsetAmb"
        Me.updnOffsetAmb.Size = New System.Drawing.Size(90, 20)
        Me.updnOffsetAmb.TabIndex = 3
        '
        'lblOffsetUnits
        '
        Me.lblOffsetUnits.Location = New System.Drawing.Point(180, 34)
        Me.lblOffsetUnits.Name = "lblOffsetUnits"
        Me.lblOffsetUnits.Size = New System.Drawing.Size(80, 17)
        Me.lblOffsetUnits.TabIndex = 4
        '
        'dlgConfigure
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(380, 305)
        Me.Controls.Add(Me.grpOffset)
        Me.Controls.Add(Me.grpAlarm)
        Me.Controls.Add(Me.chkHide)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescriptionL)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.cboSerial)
        Me.Controls.Add(Me.lblSerialL)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgConfigure"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Channel"
        CType(Me.updnAlarmHi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnAlarmLo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnOffsetProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnOffsetAmb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpAlarm.ResumeLayout(False)
        Me.grpOffset.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblSerialL As System.Windows.Forms.Label
    Friend WithEvents cboSerial As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents lblDescriptionL As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents chkHide As System.Windows.Forms.CheckBox
    Friend WithEvents grpAlarm As System.Windows.Forms.GroupBox
    Friend WithEvents chkAlarmHi As System.Windows.Forms.CheckBox
    Friend WithEvents updnAlarmHi As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAlarmLo As System.Windows.Forms.CheckBox
    Friend WithEvents updnAlarmLo As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAlarmUnits As System.Windows.Forms.Label
    Friend WithEvents grpOffset As System.Windows.Forms.GroupBox
    Friend WithEvents lblOffsetProcL As System.Windows.Forms.Label
    Friend WithEvents updnOffsetProc As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOffsetAmbL As System.Windows.Forms.Label
    Friend WithEvents updnOffsetAmb As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOffsetUnits As System.Windows.Forms.Label
End Class
