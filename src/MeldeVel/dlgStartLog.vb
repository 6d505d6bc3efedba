' Lets the user set up a logging run for twelve channels: the sample interval, the number of data
' points, and whether logging stops or continues. Each channel also gets its enabled, visible,
' ambient, colour and axis choices. Load copies the settings from ChartDS, frmMain.tcc and the log
' globals into the public working arrays. The control handlers then edit only those arrays, at the
' index of the channel selected in lstChannel. OK writes the arrays and the interval back to
' ChartDS and the globals, while Cancel closes without writing, so edits are discarded.
' set_time_window turns the interval text and point count into an interval in seconds and a days,
' hours, minutes and seconds span shown in the labels.
Imports System.Windows.Forms
Imports System.Drawing

Public Class dlgStartLog
    ''' <summary>
    ''' Total logged span in seconds while set_time_window runs; afterwards it holds only the
    ''' leftover seconds shown in lblSeconds.
    ''' </summary>
    Public Accum As Integer
    ''' <summary>
    ''' Sample interval in seconds, set by set_time_window; OK copies it to LogInterval.
    ''' </summary>
    Public Interval As Integer
    ' The point count chosen here; OK stores it in MaxDataPoints, Cancel leaves that as it was.
    Public DataPoints As Integer
    ''' <summary>
    ''' Working copies of per-channel settings, indexed like the lstChannel items; filled in Load
    ''' and written to ChartDS only by OK.
    ''' </summary>
    Public ProcColor(12) As Color
    Public AmbColor(12) As Color
    Public ChannelEnabled(12) As Boolean
    Public ChannelVisible(12) As Boolean
    Public ChannelAmbient(12) As Boolean
    Public PlotProcLeftAxis(12) As Boolean
    Public PlotAmbLeftAxis(12) As Boolean


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        LogInterval = Interval
        Dim i As Integer
        For i = 0 To 11
            ' ToArgb and FromArgb in Load round-trip each colour through the packed integer
            ' ChartDS stores.
            ChartDS(i).ProcColor = ProcColor(i).ToArgb
            ChartDS(i).AmbColor = AmbColor(i).ToArgb
            ChartDS(i).Enabled = ChannelEnabled(i)
            ChartDS(i).Visible = ChannelVisible(i)
            ChartDS(i).IncludeAmbient = ChannelAmbient(i)
            ChartDS(i).PlotProcLeftAxis = PlotProcLeftAxis(i)
            ChartDS(i).PlotAmbLeftAxis = PlotAmbLeftAxis(i)
        Next
        ' LogTermination is 0 for rbStop and 1 otherwise; Load maps it back to the radio buttons
        ' the same way.
        If rbStop.Checked = True Then
            LogTermination = 0
        Else
            LogTermination = 1
        End If
        MaxDataPoints = Val(cboDataPoints.SelectedItem)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgStartLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting the first interval runs set_time_window before the point count is loaded; the
        ' later cboDataPoints selection recomputes the span with the real count.
        cboInterval.SelectedIndex = 0
        lstChannel.Items.Clear()
        Dim i As Integer
        For i = 0 To 11
            lstChannel.Items.Add(My.Forms.frmMain.tcc(i).Description)
            ' SetItemChecked raises ItemCheck, which also writes ChannelEnabled; the next line
            ' sets the same value.
            lstChannel.SetItemChecked(i, ChartDS(i).Enabled)
            ChannelEnabled(i) = ChartDS(i).Enabled
            ChannelVisible(i) = ChartDS(i).Visible
            ' Channels whose tcc does not show ambient start with ambient off, whatever ChartDS
            ' holds.
            If My.Forms.frmMain.tcc(i).ShowAmbient = True Then
                ChannelAmbient(i) = ChartDS(i).IncludeAmbient
            Else
                ChannelAmbient(i) = False
            End If
            ProcColor(i) = Color.FromArgb(ChartDS(i).ProcColor)
            AmbColor(i) = Color.FromArgb(ChartDS(i).AmbColor)
            PlotProcLeftAxis(i) = ChartDS(i).PlotProcLeftAxis
            PlotAmbLeftAxis(i) = ChartDS(i).PlotAmbLeftAxis
        Next
        ' Raises SelectedIndexChanged, which fills the detail controls from the arrays for channel
        ' 0.
        lstChannel.SelectedIndex = 0
        ' OK is enabled only when at least one channel is checked.
        If lstChannel.CheckedItems.Count > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
        If LogTermination = 0 Then
            rbStop.Checked = True
        Else
            rbContinue.Checked = True
        End If
        ' Matches by item text; if MaxDataPoints is not one of the items, nothing is selected and
        ' the next line falls back to the first item.
        cboDataPoints.SelectedItem = MaxDataPoints.ToString
        If cboDataPoints.SelectedIndex = -1 Then cboDataPoints.SelectedIndex = 0
        grpAxis.Enabled = chkVisible.Checked
        pnlAmbAxis.Enabled = chkAmb.Checked
    End Sub


    Private Sub btnProcColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcColor.Click
        Dim colorDlg As New ColorDialog
        colorDlg.AllowFullOpen = True
        colorDlg.ShowHelp = True
        colorDlg.Color = txtColor.BackColor
        If colorDlg.ShowDialog = DialogResult.OK Then
            txtColor.BackColor = colorDlg.Color
            ' Stored for the selected channel, so the swatch shows it again when that channel is
            ' reselected.
            ProcColor(lstChannel.SelectedIndex) = colorDlg.Color
        End If
    End Sub

    Private Sub btnAmbColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmbColor.Click
        Dim colorDlg As New ColorDialog
        colorDlg.AllowFullOpen = True
        colorDlg.ShowHelp = True
        colorDlg.Color = txtAmb.BackColor
        If colorDlg.ShowDialog = DialogResult.OK Then
            txtAmb.BackColor = colorDlg.Color
            AmbColor(lstChannel.SelectedIndex) = colorDlg.Color
        End If
    End Sub

    Private Sub lstChannel_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstChannel.ItemCheck
        ' ItemCheck fires before the check state changes, so CheckedItems still counts the old
        ' state while e.NewValue holds the new one.
        ChannelEnabled(e.Index) = e.NewValue
        If lstChannel.CheckedItems.Count > 0 Or e.NewValue = CheckState.Checked Then
            OK_Button.Enabled = True
        End If
        ' With a count of 1 before an uncheck, the box being cleared is the last checked one, so
        ' OK is disabled.
        If lstChannel.CheckedItems.Count = 1 And e.NewValue = CheckState.Unchecked Then
            OK_Button.Enabled = False
        End If
        ' The selected channel's groups follow its new check state, as on selecting it.
        If e.Index = lstChannel.SelectedIndex Then
            grpOptions.Enabled = (e.NewValue = CheckState.Checked)
            grpAxis.Enabled = grpOptions.Enabled And chkVisible.Checked
        End If
    End Sub

    Private Sub lstChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstChannel.SelectedIndexChanged
        txtColor.BackColor = ProcColor(lstChannel.SelectedIndex)
        txtAmb.BackColor = AmbColor(lstChannel.SelectedIndex)
        lblChannel.Text = lstChannel.SelectedItem
        ' Setting these checks raises their CheckedChanged handlers, which write the same values
        ' back to the arrays at this index.
        chkVisible.Checked = ChannelVisible(lstChannel.SelectedIndex)
        If My.Forms.frmMain.tcc(lstChannel.SelectedIndex).ShowAmbient = True Then
            chkAmb.Checked = ChannelAmbient(lstChannel.SelectedIndex)
            chkAmb.Enabled = True
        Else
            chkAmb.Checked = False
            chkAmb.Enabled = False
        End If
        ' Both buttons of each pair are set so the pair agrees with the stored flag; only the Left
        ' buttons' handlers store it.
        rbProcLeftAxis.Checked = PlotProcLeftAxis(lstChannel.SelectedIndex)
        rbProcRightAxis.Checked = Not PlotProcLeftAxis(lstChannel.SelectedIndex)
        rbAmbLeftAxis.Checked = PlotAmbLeftAxis(lstChannel.SelectedIndex)
        rbAmbRightAxis.Checked = Not PlotAmbLeftAxis(lstChannel.SelectedIndex)

        ' Runs after the checkbox handlers above, so it has the final say over grpAxis: an
        ' unchecked channel keeps its options and axis groups disabled.
        If lstChannel.GetItemChecked(lstChannel.SelectedIndex) = True Then
            grpOptions.Enabled = True
            grpAxis.Enabled = chkVisible.Checked
        Else
            grpOptions.Enabled = False
            grpAxis.Enabled = False
        End If
    End Sub

    Private Sub chkVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisible.CheckedChanged
        ChannelVisible(lstChannel.SelectedIndex) = chkVisible.Checked
        grpColor.Enabled = chkVisible.Checked
        grpAxis.Enabled = chkVisible.Checked
    End Sub

    Private Sub chkAmb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAmb.CheckedChanged
        ChannelAmbient(lstChannel.SelectedIndex) = chkAmb.Checked
        ' The ambient axis panel is usable only while ambient is included.
        pnlAmbAxis.Enabled = chkAmb.Checked
    End Sub

    Private Sub cboInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInterval.SelectedIndexChanged
        set_time_window()
    End Sub
 
    Private Sub cboDataPoints_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataPoints.SelectedIndexChanged
        DataPoints = Val(cboDataPoints.SelectedItem)
        set_time_window()
    End Sub

    Private Sub set_time_window()
        ' Items are read as a count and a unit separated by a space; for example "5 Minutes" gives
        ' temp(0) "5" and temp(1) "Minutes". A unit not listed below leaves Accum and Interval
        ' unchanged.
        Dim temp() As String = Split(cboInterval.SelectedItem, " ")
        Dim d As Integer
        Select Case temp(1)
            Case "Second", "Seconds"
                Accum = Val(temp(0)) * DataPoints
                Interval = Val(temp(0))
            Case "Minute", "Minutes"
                Accum = Val(temp(0)) * DataPoints * 60
                Interval = Val(temp(0)) * 60
            Case "Hour", "Hours"
                Accum = Val(temp(0)) * DataPoints * 60 * 60
                Interval = Val(temp(0)) * 60 * 60
        End Select
        ' Example: 5 Minutes with 1000 points gives Accum 300000; 300000 \ 86400 = 3 days,
        ' remainder 40800; 40800 \ 3600 = 11 hours, remainder 1200; 20 minutes; 0 seconds.
        d = Accum \ 86400
        lblDays.Text = Format(d, "")
        Accum = Accum Mod 86400
        d = Accum \ 3600
        lblHours.Text = Format(d, "")
        Accum = Accum Mod 3600
        d = Accum \ 60
        lblMinutes.Text = Format(d, "")
        Accum = Accum Mod 60
        lblSeconds.Text = Format(Accum, "")
    End Sub

    Private Sub grpOptions_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpOptions.EnabledChanged
        ' Colour choices are available only while the options group is enabled and the channel is
        ' visible.
        If grpOptions.Enabled Then
            grpColor.Enabled = chkVisible.Checked
        Else
            grpColor.Enabled = False
        End If
    End Sub

    Private Sub rbProcLeftAxis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProcLeftAxis.CheckedChanged
        ' Skips a radio change that arrives while no channel is selected and SelectedIndex is -1.
        If lstChannel.SelectedIndex >= 0 Then
            PlotProcLeftAxis(lstChannel.SelectedIndex) = rbProcLeftAxis.Checked
        End If
    End Sub

    Private Sub rbAmbLeftAxis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAmbLeftAxis.CheckedChanged
        If lstChannel.SelectedIndex >= 0 Then
            PlotAmbLeftAxis(lstChannel.SelectedIndex) = rbAmbLeftAxis.Checked
        End If
    End Sub


End Class
