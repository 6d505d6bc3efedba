<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAdvanced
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblChannel = New System.Windows.Forms.Label
        Me.lblPortName = New System.Windows.Forms.Label
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblUnitName = New System.Windows.Forms.Label
        Me.lblFirmware = New System.Windows.Forms.Label
        Me.lblTCT = New System.Windows.Forms.Label
        Me.lblTCType = New System.Windows.Forms.Label
        Me.updnMAFilter = New System.Windows.Forms.NumericUpDown
        Me.cboTCType = New System.Windows.Forms.ComboBox
        Me.lblSensorTypeL = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.updnIIRFilter = New System.Windows.Forms.NumericUpDown
        Me.btnWTMAFilter = New System.Windows.Forms.Button
        Me.btnWTIIRFilter = New System.Windows.Forms.Button
        Me.pnlMAFilter = New System.Windows.Forms.Panel
        Me.pnlSensor = New System.Windows.Forms.Panel
        Me.updnEmissivity = New System.Windows.Forms.NumericUpDown
        Me.pnlIIRFilter = New System.Windows.Forms.Panel
        Me.tmrRsp = New System.Windows.Forms.Timer(Me.components)
        Me.pgbSettings = New System.Windows.Forms.ProgressBar
        Me.lblProgress = New System.Windows.Forms.Label
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRangeL = New System.Windows.Forms.Label
        Me.lblRange = New System.Windows.Forms.Label
        Me.gbSettings = New System.Windows.Forms.GroupBox
        Me.pnlBCFilter = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnWTBCFilter = New System.Windows.Forms.Button
        Me.comboBCFilter = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.updnMAFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnIIRFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMAFilter.SuspendLayout()
        Me.pnlSensor.SuspendLayout()
        CType(Me.updnEmissivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIIRFilter.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbSettings.SuspendLayout()
        Me.pnlBCFilter.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 322)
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Display Channel:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Serial Port:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(17, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Serial Number:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(17, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Model Number:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(17, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 17)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Firmware Version:"
        '
        'lblChannel
        '
        Me.lblChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel.Location = New System.Drawing.Point(119, 16)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(87, 17)
        Me.lblChannel.TabIndex = 1
        '
        'lblPortName
        '
        Me.lblPortName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortName.Location = New System.Drawing.Point(119, 33)
        Me.lblPortName.Name = "lblPortName"
        Me.lblPortName.Size = New System.Drawing.Size(87, 17)
        Me.lblPortName.TabIndex = 1
        '
        'lblSerial
        '
        Me.lblSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerial.Location = New System.Drawing.Point(119, 50)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(87, 17)
        Me.lblSerial.TabIndex = 1
        '
        'lblUnitName
        '
        Me.lblUnitName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitName.Location = New System.Drawing.Point(119, 67)
        Me.lblUnitName.Name = "lblUnitName"
        Me.lblUnitName.Size = New System.Drawing.Size(87, 17)
        Me.lblUnitName.TabIndex = 1
        '
        'lblFirmware
        '
        Me.lblFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirmware.Location = New System.Drawing.Point(119, 84)
        Me.lblFirmware.Name = "lblFirmware"
        Me.lblFirmware.Size = New System.Drawing.Size(87, 17)
        Me.lblFirmware.TabIndex = 1
        '
        'lblTCT
        '
        Me.lblTCT.Location = New System.Drawing.Point(17, 101)
        Me.lblTCT.Name = "lblTCT"
        Me.lblTCT.Size = New System.Drawing.Size(97, 17)
        Me.lblTCT.TabIndex = 1
        Me.lblTCT.Text = "Sensor Type:"
        '
        'lblTCType
        '
        Me.lblTCType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTCType.Location = New System.Drawing.Point(119, 101)
        Me.lblTCType.Name = "lblTCType"
        Me.lblTCType.Size = New System.Drawing.Size(87, 17)
        Me.lblTCType.TabIndex = 1
        '
        'updnMAFilter
        '
        Me.updnMAFilter.Location = New System.Drawing.Point(83, 3)
        Me.updnMAFilter.Maximum = New Decimal(New Integer() {63, 0, 0, 0})
        Me.updnMAFilter.Name = "updnMAFilter"
        Me.updnMAFilter.Size = New System.Drawing.Size(54, 20)
        Me.updnMAFilter.TabIndex = 27
        Me.updnMAFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboTCType
        '
        Me.cboTCType.Items.AddRange(New Object() {"B", "C", "E", "J", "K", "N", "R", "S", "T"})
        Me.cboTCType.Location = New System.Drawing.Point(84, 3)
        Me.cboTCType.Name = "cboTCType"
        Me.cboTCType.Size = New System.Drawing.Size(40, 21)
        Me.cboTCType.Sorted = True
        Me.cboTCType.TabIndex = 44
        '
        'lblSensorTypeL
        '
        Me.lblSensorTypeL.Location = New System.Drawing.Point(2, 6)
        Me.lblSensorTypeL.Name = "lblSensorTypeL"
        Me.lblSensorTypeL.Size = New System.Drawing.Size(78, 18)
        Me.lblSensorTypeL.TabIndex = 1
        Me.lblSensorTypeL.Text = "Sensor Type:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(1, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 18)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "MA Filter:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(1, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 18)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "IIR Filter:"
        '
        'updnIIRFilter
        '
        Me.updnIIRFilter.Location = New System.Drawing.Point(83, 3)
        Me.updnIIRFilter.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updnIIRFilter.Name = "updnIIRFilter"
        Me.updnIIRFilter.Size = New System.Drawing.Size(54, 20)
        Me.updnIIRFilter.TabIndex = 27
        Me.updnIIRFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnWTMAFilter
        '
        Me.btnWTMAFilter.Location = New System.Drawing.Point(143, 3)
        Me.btnWTMAFilter.Name = "btnWTMAFilter"
        Me.btnWTMAFilter.Size = New System.Drawing.Size(81, 20)
        Me.btnWTMAFilter.TabIndex = 45
        Me.btnWTMAFilter.Text = "What's This?"
        Me.btnWTMAFilter.UseVisualStyleBackColor = True
        '
        'btnWTIIRFilter
        '
        Me.btnWTIIRFilter.Location = New System.Drawing.Point(143, 3)
        Me.btnWTIIRFilter.Name = "btnWTIIRFilter"
        Me.btnWTIIRFilter.Size = New System.Drawing.Size(81, 20)
        Me.btnWTIIRFilter.TabIndex = 45
        Me.btnWTIIRFilter.Text = "What's This?"
        Me.btnWTIIRFilter.UseVisualStyleBackColor = True
        '
        'pnlMAFilter
        '
        Me.pnlMAFilter.Controls.Add(Me.updnMAFilter)
        Me.pnlMAFilter.Controls.Add(Me.Label7)
        Me.pnlMAFilter.Controls.Add(Me.btnWTMAFilter)
        Me.pnlMAFilter.Location = New System.Drawing.Point(7, 52)
        Me.pnlMAFilter.Name = "pnlMAFilter"
        Me.pnlMAFilter.Size = New System.Drawing.Size(228, 26)
        Me.pnlMAFilter.TabIndex = 46
        Me.pnlMAFilter.Visible = False
        '
        'pnlSensor
        '
        Me.pnlSensor.Controls.Add(Me.updnEmissivity)
        Me.pnlSensor.Controls.Add(Me.cboTCType)
        Me.pnlSensor.Controls.Add(Me.lblSensorTypeL)
        Me.pnlSensor.Location = New System.Drawing.Point(7, 20)
        Me.pnlSensor.Name = "pnlSensor"
        Me.pnlSensor.Size = New System.Drawing.Size(228, 26)
        Me.pnlSensor.TabIndex = 46
        Me.pnlSensor.Visible = False
        '
        'updnEmissivity
        '
        Me.updnEmissivity.DecimalPlaces = 2
        Me.updnEmissivity.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.updnEmissivity.Location = New System.Drawing.Point(143, 4)
        Me.updnEmissivity.Maximum = New Decimal(New Integer() {100, 0, 0, 131072})
        Me.updnEmissivity.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updnEmissivity.Name = "updnEmissivity"
        Me.updnEmissivity.Size = New System.Drawing.Size(54, 20)
        Me.updnEmissivity.TabIndex = 45
        Me.updnEmissivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updnEmissivity.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'pnlIIRFilter
        '
        Me.pnlIIRFilter.Controls.Add(Me.Label8)
        Me.pnlIIRFilter.Controls.Add(Me.updnIIRFilter)
        Me.pnlIIRFilter.Controls.Add(Me.btnWTIIRFilter)
        Me.pnlIIRFilter.Location = New System.Drawing.Point(7, 84)
        Me.pnlIIRFilter.Name = "pnlIIRFilter"
        Me.pnlIIRFilter.Size = New System.Drawing.Size(228, 26)
        Me.pnlIIRFilter.TabIndex = 46
        Me.pnlIIRFilter.Visible = False
        '
        'pgbSettings
        '
        Me.pgbSettings.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbSettings.Location = New System.Drawing.Point(0, 18)
        Me.pgbSettings.Name = "pgbSettings"
        Me.pgbSettings.Size = New System.Drawing.Size(331, 22)
        Me.pgbSettings.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgbSettings.TabIndex = 47
        '
        'lblProgress
        '
        Me.lblProgress.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProgress.Location = New System.Drawing.Point(0, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(331, 17)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Sending Settings to Unit"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblProgress)
        Me.pnlProgress.Controls.Add(Me.pgbSettings)
        Me.pnlProgress.Location = New System.Drawing.Point(50, 161)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(331, 40)
        Me.pnlProgress.TabIndex = 48
        Me.pnlProgress.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblChannel)
        Me.GroupBox1.Controls.Add(Me.lblPortName)
        Me.GroupBox1.Controls.Add(Me.lblSerial)
        Me.GroupBox1.Controls.Add(Me.lblUnitName)
        Me.GroupBox1.Controls.Add(Me.lblRangeL)
        Me.GroupBox1.Controls.Add(Me.lblTCT)
        Me.GroupBox1.Controls.Add(Me.lblFirmware)
        Me.GroupBox1.Controls.Add(Me.lblRange)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblTCType)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 143)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fixed Parameters"
        '
        'lblRangeL
        '
        Me.lblRangeL.Location = New System.Drawing.Point(17, 118)
        Me.lblRangeL.Name = "lblRangeL"
        Me.lblRangeL.Size = New System.Drawing.Size(97, 17)
        Me.lblRangeL.TabIndex = 1
        Me.lblRangeL.Text = "Range:"
        '
        'lblRange
        '
        Me.lblRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange.Location = New System.Drawing.Point(119, 118)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(245, 17)
        Me.lblRange.TabIndex = 1
        '
        'gbSettings
        '
        Me.gbSettings.Controls.Add(Me.pnlBCFilter)
        Me.gbSettings.Controls.Add(Me.pnlSensor)
        Me.gbSettings.Controls.Add(Me.pnlMAFilter)
        Me.gbSettings.Controls.Add(Me.pnlIIRFilter)
        Me.gbSettings.Location = New System.Drawing.Point(11, 202)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(241, 152)
        Me.gbSettings.TabIndex = 50
        Me.gbSettings.TabStop = False
        Me.gbSettings.Text = "Device Settings"
        '
        'pnlBCFilter
        '
        Me.pnlBCFilter.Controls.Add(Me.comboBCFilter)
        Me.pnlBCFilter.Controls.Add(Me.Label6)
        Me.pnlBCFilter.Controls.Add(Me.btnWTBCFilter)
        Me.pnlBCFilter.Location = New System.Drawing.Point(7, 116)
        Me.pnlBCFilter.Name = "pnlBCFilter"
        Me.pnlBCFilter.Size = New System.Drawing.Size(228, 26)
        Me.pnlBCFilter.TabIndex = 47
        Me.pnlBCFilter.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(1, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 18)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Boxcar Filter:"
        '
        'btnWTBCFilter
        '
        Me.btnWTBCFilter.Location = New System.Drawing.Point(143, 3)
        Me.btnWTBCFilter.Name = "btnWTBCFilter"
        Me.btnWTBCFilter.Size = New System.Drawing.Size(81, 20)
        Me.btnWTBCFilter.TabIndex = 45
        Me.btnWTBCFilter.Text = "What's This?"
        Me.btnWTBCFilter.UseVisualStyleBackColor = True
        '
        'comboBCFilter
        '
        Me.comboBCFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBCFilter.FormattingEnabled = True
        Me.comboBCFilter.Items.AddRange(New Object() {"0", "2", "4", "8", "16"})
        Me.comboBCFilter.Location = New System.Drawing.Point(83, 2)
        Me.comboBCFilter.Name = "comboBCFilter"
        Me.comboBCFilter.Size = New System.Drawing.Size(54, 21)
        Me.comboBCFilter.TabIndex = 51
        '
        'dlgAdvanced
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 363)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAdvanced"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.updnMAFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnIIRFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMAFilter.ResumeLayout(False)
        Me.pnlSensor.ResumeLayout(False)
        CType(Me.updnEmissivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIIRFilter.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbSettings.ResumeLayout(False)
        Me.pnlBCFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents lblPortName As System.Windows.Forms.Label
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents lblUnitName As System.Windows.Forms.Label
    Friend WithEvents lblFirmware As System.Windows.Forms.Label
    Friend WithEvents lblTCT As System.Windows.Forms.Label
    Friend WithEvents lblTCType As System.Windows.Forms.Label
    Friend WithEvents updnMAFilter As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboTCType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSensorTypeL As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents updnIIRFilter As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnWTMAFilter As System.Windows.Forms.Button
    Friend WithEvents btnWTIIRFilter As System.Windows.Forms.Button
    Friend WithEvents pnlMAFilter As System.Windows.Forms.Panel
    Friend WithEvents pnlSensor As System.Windows.Forms.Panel
    Friend WithEvents pnlIIRFilter As System.Windows.Forms.Panel
    Friend WithEvents tmrRsp As System.Windows.Forms.Timer
    Friend WithEvents pgbSettings As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbSettings As System.Windows.Forms.GroupBox
    Friend WithEvents lblRangeL As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents updnEmissivity As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlBCFilter As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnWTBCFilter As System.Windows.Forms.Button
    Friend WithEvents comboBCFilter As System.Windows.Forms.ComboBox

End Class
