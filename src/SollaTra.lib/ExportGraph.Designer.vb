<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportGraph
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
        Me.chkGraphSize = New System.Windows.Forms.CheckBox()
        Me.UpDnWidth = New System.Windows.Forms.NumericUpDown()
        Me.UpDnHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboImage = New System.Windows.Forms.ComboBox()
        Me.cboBits = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.UpDnWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDnHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkGraphSize
        '
        Me.chkGraphSize.AutoSize = True
        Me.chkGraphSize.Checked = True
        Me.chkGraphSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGraphSize.Location = New System.Drawing.Point(23, 43)
        Me.chkGraphSize.Name = "chkGraphSize"
        Me.chkGraphSize.Size = New System.Drawing.Size(134, 17)
        Me.chkGraphSize.TabIndex = 0
        Me.chkGraphSize.Text = "Use Graph Dimensions"
        Me.chkGraphSize.UseVisualStyleBackColor = True
        '
        'UpDnWidth
        '
        Me.UpDnWidth.Location = New System.Drawing.Point(235, 25)
        Me.UpDnWidth.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.UpDnWidth.Name = "UpDnWidth"
        Me.UpDnWidth.Size = New System.Drawing.Size(81, 20)
        Me.UpDnWidth.TabIndex = 1
        '
        'UpDnHeight
        '
        Me.UpDnHeight.Location = New System.Drawing.Point(235, 70)
        Me.UpDnHeight.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.UpDnHeight.Name = "UpDnHeight"
        Me.UpDnHeight.Size = New System.Drawing.Size(81, 20)
        Me.UpDnHeight.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(178, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Width:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Height:"
        '
        'cboImage
        '
        Me.cboImage.FormattingEnabled = True
        Me.cboImage.Location = New System.Drawing.Point(163, 115)
        Me.cboImage.Name = "cboImage"
        Me.cboImage.Size = New System.Drawing.Size(94, 21)
        Me.cboImage.TabIndex = 4
        '
        'cboBits
        '
        Me.cboBits.FormattingEnabled = True
        Me.cboBits.Location = New System.Drawing.Point(163, 163)
        Me.cboBits.Name = "cboBits"
        Me.cboBits.Size = New System.Drawing.Size(94, 21)
        Me.cboBits.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Image Format:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(130, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Bits:"
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCopy.Location = New System.Drawing.Point(7, 3)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(106, 23)
        Me.btnCopy.TabIndex = 6
        Me.btnCopy.Text = "Copy To Clipboard"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(125, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(57, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.Location = New System.Drawing.Point(193, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(58, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCopy, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(69, 214)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(257, 29)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'ExportGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(358, 269)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cboBits)
        Me.Controls.Add(Me.cboImage)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UpDnHeight)
        Me.Controls.Add(Me.UpDnWidth)
        Me.Controls.Add(Me.chkGraphSize)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportGraph"
        CType(Me.UpDnWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDnHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkGraphSize As System.Windows.Forms.CheckBox
    Friend WithEvents UpDnWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDnHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboImage As System.Windows.Forms.ComboBox
    Friend WithEvents cboBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
