''' <summary>
''' Lets the user edit the line colors and visibility of every enabled entry in the 12-slot ChartDS
''' array. On load, the enabled slots are copied in order into compact arrays. Position j in these
''' arrays and in lstChannel therefore stands for the j-th enabled slot, not for slot j. The
''' selection, color and visibility handlers read and write those arrays at
''' lstChannel.SelectedIndex. OK writes colors and visibility back in the same order, and Cancel
''' discards the edits.
''' </summary>
Public Class dlgLines
    ''' <summary>
    ''' A bound of 12 gives 13 elements per array, but only the first entries are filled, one per
    ''' enabled ChartDS slot.
    ''' </summary>
    Public ProcColor(12), AmbColor(12) As Color
    Public ChannelEnabled(12), ChannelVisible(12), ChannelAmbient(12) As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim i As Integer
        Dim cnt As Integer

        cnt = 0
        ' Walks ChartDS in the same order as the load loop, so cnt matches each enabled slot's
        ' compact index; for example, if only slots 2 and 5 are enabled, they take entries 0 and
        ' 1.
        For i = 0 To 11
            If ChartDS(i).Enabled Then
                ' ChartDS holds colors as ARGB integers, so the Color values are converted back
                ' here.
                ChartDS(i).ProcColor = ProcColor(cnt).ToArgb
                ChartDS(i).AmbColor = AmbColor(cnt).ToArgb
                ChartDS(i).Visible = ChannelVisible(cnt)
                cnt += 1
            End If
        Next
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub dlgLines_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim j As Integer = 0
        ' The ambient flag is only displayed, never edited, and OK does not write it back.
        chkAmb.Enabled = False
        lstChannel.Items.Clear()
        For i = 0 To 11
            If ChartDS(i).Enabled Then
                ChannelEnabled(j) = ChartDS(i).Enabled
                ChannelVisible(j) = ChartDS(i).Visible
                ChannelAmbient(j) = ChartDS(i).IncludeAmbient
                ProcColor(j) = Color.FromArgb(ChartDS(i).ProcColor)
                AmbColor(j) = Color.FromArgb(ChartDS(i).AmbColor)
                lstChannel.Items.Add(frmMain.tcc(i).Description)
                j += 1
            End If
        Next
        If lstChannel.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which fills the swatches and
            ' checkboxes for the first channel.
            lstChannel.SelectedIndex = 0
        Else
            ' With no enabled channels SelectedIndex stays -1, so every control that indexes the
            ' arrays is switched off.
            lstChannel.Enabled = False
            OK_Button.Enabled = False
            chkVisible.Enabled = False
            chkAmb.Enabled = False
            btnProcColor.Enabled = False
            btnAmbColor.Enabled = False

        End If
    End Sub

    Private Sub btnProcColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcColor.Click
        Dim dlgColor As New ColorDialog
        Dim i As Integer

        i = lstChannel.SelectedIndex

        dlgColor.AllowFullOpen = True
        dlgColor.ShowHelp = True
        ' The dialog opens on the channel's current swatch color.
        dlgColor.Color = txtColor.BackColor

        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtColor.BackColor = dlgColor.Color
            ' The array is only changed when the user confirms, so cancelling the color picker
            ' keeps the old value.
            ProcColor(i) = dlgColor.Color
        End If
    End Sub

    Private Sub btnAmbColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmbColor.Click
        Dim dlgColor As New ColorDialog
        Dim i As Integer

        i = lstChannel.SelectedIndex

        dlgColor.AllowFullOpen = True
        dlgColor.ShowHelp = True
        dlgColor.Color = txtAmb.BackColor

        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtAmb.BackColor = dlgColor.Color
            AmbColor(i) = dlgColor.Color
        End If
    End Sub

    Private Sub lstChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstChannel.SelectedIndexChanged
        Dim i As Integer

        i = lstChannel.SelectedIndex
        txtColor.BackColor = ProcColor(i)
        txtAmb.BackColor = AmbColor(i)
        lblChannel.Text = lstChannel.SelectedItem
        chkVisible.Checked = ChannelVisible(i)
        chkAmb.Checked = ChannelAmbient(i)
    End Sub

    Private Sub chkVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisible.CheckedChanged
        Dim i As Integer

        i = lstChannel.SelectedIndex
        ChannelVisible(i) = chkVisible.Checked
        ' Colors of a hidden channel cannot be edited.
        grpColor.Enabled = chkVisible.Checked
    End Sub

    Private Sub grpOptions_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpOptions.EnabledChanged
        ' Re-enabling the options group restores the color group's state from the visibility
        ' checkbox instead of simply turning it on.
        If grpOptions.Enabled Then
            grpColor.Enabled = chkVisible.Checked
        Else
            grpColor.Enabled = False
        End If
    End Sub
End Class
