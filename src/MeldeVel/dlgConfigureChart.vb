''' <summary>
''' Lets the user edit the limits and titles of a left and a right chart axis. Load copies the
''' current LeftAxis and RightAxis values into six text boxes. OK checks the four limit boxes,
''' writes all six values back and closes with OK, while Cancel closes without storing anything.
''' </summary>
Public Class dlgConfigureChart

    ''' <summary>
    ''' Starts False and becomes True only at the end of Load, after the boxes hold the current axis
    ''' values.
    ''' </summary>
    Public FormLoaded As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' A box that is empty or not a number keeps the dialog open, selected, with nothing stored.
        ' CInt rounds decimals to even, so "2.5" gives 2.
        For Each box As TextBox In New TextBox() {txtLeftAxisMax, txtLeftAxisMin, txtRightAxisMax, txtRightAxisMin}
            If Not IsNumeric(box.Text) Then
                box.Focus()
                Exit Sub
            End If
        Next
        LeftAxis.Max = CInt(txtLeftAxisMax.Text)
        LeftAxis.Min = CInt(txtLeftAxisMin.Text)
        ' A minimum above the maximum is not rejected; the maximum moves to one above it, so Min
        ' 10, Max 5 is stored as Min 10, Max 11. Equal limits are kept as typed.
        If LeftAxis.Min > LeftAxis.Max Then
            LeftAxis.Max = LeftAxis.Min + 1
        End If
        ' Titles are stored as typed, with no check, even when empty.
        LeftAxis.Title = txtLeftAxisTitle.Text

        RightAxis.Max = CInt(txtRightAxisMax.Text)
        RightAxis.Min = CInt(txtRightAxisMin.Text)
        If RightAxis.Min > RightAxis.Max Then
            RightAxis.Max = RightAxis.Min + 1
        End If
        RightAxis.Title = txtRightAxisTitle.Text

        ' When the dialog was opened with ShowDialog, the caller receives OK only from this path.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgConfigureChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLeftAxisMax.Text = LeftAxis.Max.ToString
        txtLeftAxisMin.Text = LeftAxis.Min.ToString
        txtLeftAxisTitle.Text = LeftAxis.Title
        txtRightAxisMax.Text = RightAxis.Max.ToString
        txtRightAxisMin.Text = RightAxis.Min.ToString
        txtRightAxisTitle.Text = RightAxis.Title
        FormLoaded = True
    End Sub

    Private Sub txtLeftAxisTitle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeftAxisTitle.GotFocus
        ' Selecting everything on focus means an invalid box that OK refocuses can be retyped at
        ' once.
        txtLeftAxisTitle.SelectAll()
    End Sub

    Private Sub txtLeftAxisMax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeftAxisMax.GotFocus
        txtLeftAxisMax.SelectAll()
    End Sub

    Private Sub txtLeftAxisMin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeftAxisMin.GotFocus
        txtLeftAxisMin.SelectAll()
    End Sub

    Private Sub txtRightAxisTitle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRightAxisTitle.GotFocus
        txtRightAxisTitle.SelectAll()
    End Sub

    Private Sub txtRightAxisMax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRightAxisMax.GotFocus
        txtRightAxisMax.SelectAll()
    End Sub

    Private Sub txtRightAxisMin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRightAxisMin.GotFocus
        txtRightAxisMin.SelectAll()
    End Sub

End Class
