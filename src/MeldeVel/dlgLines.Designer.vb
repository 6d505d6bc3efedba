<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLines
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLines))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.chkAmb = New System.Windows.Forms.CheckBox
        Me.lblChannel = New System.Windows.Forms.Label
        Me.chkVisible = New System.Windows.Forms.CheckBox
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtColor = New System.Windows.Forms.TextBox
        Me.btnProcColor = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAmb = New System.Windows.Forms.TextBox
        Me.btnAmbColor = New System.Windows.Forms.Button
        Me.lstChannel = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.grpColor.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 254)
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
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Lines to Modify:"
        Me.ToolTip1.SetToolTip(Me.Label1, "Click on an item to select it.  Click again to check" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or uncheck it.  Only checked channels will be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "visible on the chart." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.chkAmb)
        Me.grpOptions.Controls.Add(Me.lblChannel)
        Me.grpOptions.Controls.Add(Me.chkVisible)
        Me.grpOptions.Location = New System.Drawing.Point(165, 105)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(255, 117)
        Me.grpOptions.TabIndex = 10
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'chkAmb
        '
        Me.chkAmb.AutoSize = True
        Me.chkAmb.Location = New System.Drawing.Point(9, 93)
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
        Me.lblChannel.Size = New System.Drawing.Size(243, 36)
        Me.lblChannel.TabIndex = 7
        Me.lblChannel.Text = "Channel"
        '
        'chkVisible
        '
        Me.chkVisible.AutoSize = True
        Me.chkVisible.Location = New System.Drawing.Point(9, 70)
        Me.chkVisible.Name = "chkVisible"
        Me.chkVisible.Size = New System.Drawing.Size(99, 17)
        Me.chkVisible.TabIndex = 5
        Me.chkVisible.Text = "Visible on Chart"
        Me.chkVisible.UseVisualStyleBackColor = True
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.Label8)
        Me.grpColor.Controls.Add(Me.txtColor)
        Me.grpColor.Controls.Add(Me.btnProcColor)
        Me.grpColor.Controls.Add(Me.Label10)
        Me.grpColor.Controls.Add(Me.txtAmb)
        Me.grpColor.Controls.Add(Me.btnAmbColor)
        Me.grpColor.Location = New System.Drawing.Point(165, 34)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(255, 65)
        Me.grpColor.TabIndex = 13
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
        'lstChannel
        '
        Me.lstChannel.FormattingEnabled = True
        Me.lstChannel.HorizontalScrollbar = True
        Me.lstChannel.Location = New System.Drawing.Point(15, 34)
        Me.lstChannel.Name = "lstChannel"
        Me.lstChannel.Size = New System.Drawing.Size(129, 186)
        Me.lstChannel.TabIndex = 14
        '
        'dlgLines
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 295)
        Me.Controls.Add(Me.lstChannel)
        Me.Controls.Add(Me.grpColor)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgLines"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart Line Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkAmb As System.Windows.Forms.CheckBox
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents chkVisible As System.Windows.Forms.CheckBox
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents btnProcColor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAmb As System.Windows.Forms.TextBox
    Friend WithEvents btnAmbColor As System.Windows.Forms.Button
    Friend WithEvents lstChannel As System.Windows.Forms.ListBox

End Class
