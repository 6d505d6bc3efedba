Imports ZENTATOR_Control.lib

''' <summary>
''' Settings of channel EditChannel: its unit (by serial), description, hide, alarms and
''' calibration offsets. OK writes them to TD(EditChannel); Configure_TCC reads them from there.
''' </summary>
Public Class dlgConfigure

    ' The cboSerial item that takes the unit off the channel
    Private Const NO_UNIT As String = "no unit"

    Private Sub dlgConfigure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim procUnits As String = frmMain.tcc(EditChannel).ProcUnits
        Dim ambUnits As String = frmMain.tcc(EditChannel).AmbUnits

        Me.Text = "Configure Channel " & (EditChannel + 1).ToString

        ' Lists the detected devices; the channel's own serial stays selected
        cboSerial.Items.Clear()
        cboSerial.Items.Add(NO_UNIT)
        For Each spd As SerialPortData In USBSerialPorts
            cboSerial.Items.Add(spd.Serial)
        Next
        If TD(EditChannel).Serial <> "" AndAlso Not cboSerial.Items.Contains(TD(EditChannel).Serial) Then
            cboSerial.Items.Add(TD(EditChannel).Serial)
        End If
        If TD(EditChannel).Serial = "" Then
            cboSerial.SelectedItem = NO_UNIT
        Else
            cboSerial.SelectedItem = TD(EditChannel).Serial
        End If

        txtDescription.Text = TD(EditChannel).Description
        chkHide.Checked = TD(EditChannel).Hide

        ' Alarm limits are kept in the units they were set in and shown in the channel's units
        chkAlarmHi.Checked = TD(EditChannel).Alarm.Hi.Enable
        chkAlarmLo.Checked = TD(EditChannel).Alarm.Lo.Enable
        updnAlarmHi.Value = ToChannelUnits(TD(EditChannel).Alarm.Hi.Value, TD(EditChannel).Alarm.Units, procUnits, updnAlarmHi)
        updnAlarmLo.Value = ToChannelUnits(TD(EditChannel).Alarm.Lo.Value, TD(EditChannel).Alarm.Units, procUnits, updnAlarmLo)
        lblAlarmUnits.Text = procUnits

        ' Offsets are kept in Offset.Units and shown in the channel's process and ambient units
        updnOffsetProc.Value = Fit(OffsetIn(TD(EditChannel).Offset.ProcValue, TD(EditChannel).Offset.Units, procUnits), updnOffsetProc)
        updnOffsetAmb.Value = Fit(OffsetIn(TD(EditChannel).Offset.AmbValue, TD(EditChannel).Offset.Units, ambUnits), updnOffsetAmb)
        lblOffsetUnits.Text = procUnits & " / " & ambUnits
    End Sub

    ''' <summary>
    ''' Converts a stored limit to the channel's units, kept within the box's range.
    ''' </summary>
    Private Function ToChannelUnits(ByVal value As Decimal, ByVal fromUnits As String, ByVal toUnits As String, ByVal box As NumericUpDown) As Decimal
        Dim converted As Decimal = CDec(Units.LookupByDisplayName(fromUnits).ConvertTo(value, Units.LookupByDisplayName(toUnits)))
        Return Fit(Math.Round(converted, box.DecimalPlaces), box)
    End Function

    ''' <summary>
    ''' The value kept within the box's range.
    ''' </summary>
    Private Shared Function Fit(ByVal value As Decimal, ByVal box As NumericUpDown) As Decimal
        Return Math.Min(Math.Max(value, box.Minimum), box.Maximum)
    End Function

    Private Sub cboSerial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSerial.SelectedIndexChanged
        btnAdvanced.Enabled = False
        For Each spd As SerialPortData In USBSerialPorts
            If spd.Serial = CStr(cboSerial.SelectedItem) Then btnAdvanced.Enabled = True
        Next
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' dlgAdvanced finds its device by the serial selected here
        dlgAdvanced.ShowDialog()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If CStr(cboSerial.SelectedItem) = NO_UNIT Then
            TD(EditChannel).Serial = ""
        Else
            TD(EditChannel).Serial = CStr(cboSerial.SelectedItem)
        End If
        TD(EditChannel).Description = txtDescription.Text
        TD(EditChannel).Hide = chkHide.Checked
        TD(EditChannel).Alarm.Hi.Enable = chkAlarmHi.Checked
        TD(EditChannel).Alarm.Hi.Value = updnAlarmHi.Value
        TD(EditChannel).Alarm.Lo.Enable = chkAlarmLo.Checked
        TD(EditChannel).Alarm.Lo.Value = updnAlarmLo.Value
        TD(EditChannel).Alarm.Units = frmMain.tcc(EditChannel).ProcUnits
        TD(EditChannel).Offset.ProcValue = updnOffsetProc.Value
        TD(EditChannel).Offset.AmbValue = OffsetIn(updnOffsetAmb.Value, frmMain.tcc(EditChannel).AmbUnits, frmMain.tcc(EditChannel).ProcUnits)
        TD(EditChannel).Offset.Units = frmMain.tcc(EditChannel).ProcUnits
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
