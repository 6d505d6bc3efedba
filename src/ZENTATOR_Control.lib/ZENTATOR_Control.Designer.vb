<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZENTATOR_Control
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblDescription = New System.Windows.Forms.Label
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.lblProcess = New System.Windows.Forms.Label
        Me.lblProcUnits = New System.Windows.Forms.Label
        Me.lblAmbient = New System.Windows.Forms.Label
        Me.lblAmbUnits = New System.Windows.Forms.Label
        Me.lblDewpoint = New System.Windows.Forms.Label
        Me.lblDewUnits = New System.Windows.Forms.Label
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblUnitID = New System.Windows.Forms.Label
        Me.lblSensor = New System.Windows.Forms.Label
        Me.lblTCColor = New System.Windows.Forms.Label
        Me.cmsProcUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsAmbUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.pnlDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(3, 3)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(188, 17)
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDisplay
        '
        Me.pnlDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDisplay.BackColor = System.Drawing.Color.Black
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.lblProcess)
        Me.pnlDisplay.Controls.Add(Me.lblProcUnits)
        Me.pnlDisplay.Controls.Add(Me.lblAmbient)
        Me.pnlDisplay.Controls.Add(Me.lblAmbUnits)
        Me.pnlDisplay.Controls.Add(Me.lblDewpoint)
        Me.pnlDisplay.Controls.Add(Me.lblDewUnits)
        Me.pnlDisplay.Location = New System.Drawing.Point(3, 22)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(188, 112)
        '
        'lblProcess
        '
        Me.lblProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcess.ForeColor = System.Drawing.Color.DimGray
        Me.lblProcess.Location = New System.Drawing.Point(0, 2)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(128, 48)
        Me.lblProcess.Text = "----"
        Me.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProcUnits
        '
        Me.lblProcUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcUnits.ContextMenuStrip = Me.cmsProcUnits
        Me.lblProcUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcUnits.ForeColor = System.Drawing.Color.White
        Me.lblProcUnits.Location = New System.Drawing.Point(128, 2)
        Me.lblProcUnits.Name = "lblProcUnits"
        Me.lblProcUnits.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblProcUnits.Size = New System.Drawing.Size(56, 48)
        Me.lblProcUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAmbient
        '
        Me.lblAmbient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAmbient.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmbient.ForeColor = System.Drawing.Color.DimGray
        Me.lblAmbient.Location = New System.Drawing.Point(0, 54)
        Me.lblAmbient.Name = "lblAmbient"
        Me.lblAmbient.Size = New System.Drawing.Size(128, 20)
        Me.lblAmbient.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmbUnits
        '
        Me.lblAmbUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAmbUnits.ContextMenuStrip = Me.cmsAmbUnits
        Me.lblAmbUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmbUnits.ForeColor = System.Drawing.Color.White
        Me.lblAmbUnits.Location = New System.Drawing.Point(128, 54)
        Me.lblAmbUnits.Name = "lblAmbUnits"
        Me.lblAmbUnits.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblAmbUnits.Size = New System.Drawing.Size(56, 20)
        Me.lblAmbUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDewpoint
        '
        Me.lblDewpoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDewpoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDewpoint.ForeColor = System.Drawing.Color.DimGray
        Me.lblDewpoint.Location = New System.Drawing.Point(0, 76)
        Me.lblDewpoint.Name = "lblDewpoint"
        Me.lblDewpoint.Size = New System.Drawing.Size(128, 20)
        Me.lblDewpoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDewUnits
        '
        Me.lblDewUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDewUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDewUnits.ForeColor = System.Drawing.Color.White
        Me.lblDewUnits.Location = New System.Drawing.Point(128, 76)
        Me.lblDewUnits.Name = "lblDewUnits"
        Me.lblDewUnits.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDewUnits.Size = New System.Drawing.Size(56, 20)
        Me.lblDewUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSerial
        '
        Me.lblSerial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSerial.AutoEllipsis = True
        Me.lblSerial.Location = New System.Drawing.Point(3, 137)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(122, 17)
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitID
        '
        Me.lblUnitID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnitID.AutoEllipsis = True
        Me.lblUnitID.Location = New System.Drawing.Point(3, 155)
        Me.lblUnitID.Name = "lblUnitID"
        Me.lblUnitID.Size = New System.Drawing.Size(122, 17)
        Me.lblUnitID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSensor
        '
        Me.lblSensor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSensor.AutoEllipsis = True
        Me.lblSensor.Location = New System.Drawing.Point(3, 173)
        Me.lblSensor.Name = "lblSensor"
        Me.lblSensor.Size = New System.Drawing.Size(122, 17)
        Me.lblSensor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTCColor
        '
        Me.lblTCColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTCColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTCColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTCColor.Location = New System.Drawing.Point(129, 139)
        Me.lblTCColor.Name = "lblTCColor"
        Me.lblTCColor.Size = New System.Drawing.Size(62, 50)
        Me.lblTCColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmsProcUnits
        '
        Me.cmsProcUnits.Name = "cmsProcUnits"
        '
        'cmsAmbUnits
        '
        Me.cmsAmbUnits.Name = "cmsAmbUnits"
        '
        'tmrBlink
        '
        Me.tmrBlink.Interval = 500
        '
        'ZENTATOR_Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.pnlDisplay)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.lblUnitID)
        Me.Controls.Add(Me.lblSensor)
        Me.Controls.Add(Me.lblTCColor)
        Me.MinimumSize = New System.Drawing.Size(160, 160)
        Me.Name = "ZENTATOR_Control"
        Me.Size = New System.Drawing.Size(194, 194)
        Me.pnlDisplay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Friend WithEvents lblProcess As System.Windows.Forms.Label
    Friend WithEvents lblProcUnits As System.Windows.Forms.Label
    Friend WithEvents lblAmbient As System.Windows.Forms.Label
    Friend WithEvents lblAmbUnits As System.Windows.Forms.Label
    Friend WithEvents lblDewpoint As System.Windows.Forms.Label
    Friend WithEvents lblDewUnits As System.Windows.Forms.Label
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents lblUnitID As System.Windows.Forms.Label
    Friend WithEvents lblSensor As System.Windows.Forms.Label
    Friend WithEvents lblTCColor As System.Windows.Forms.Label
    Friend WithEvents cmsProcUnits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsAmbUnits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer

End Class
