Imports System.Reflection
Imports Nevron.Chart

''' <summary>
''' Recording, save and open, line options, the chart's mouse modes, export and printing, each
''' through frmMain as the program builds it: the form is shown, so its Load runs, on a thread of
''' the test's own.
''' </summary>
Public Class ChartTests

    ' File > Start Data Recording as the user answers dlgStartLog: channel 1 with its ambient and
    ' channel 2 process only, both shown, an hour apart (the real timer never ticks during a test),
    ' then stop or keep scrolling at the given number of points.
    Private Shared Sub StartRecording(ByVal f As frmMain, ByVal points As String, ByVal stopAtEnd As Boolean)
        ' Descriptions and values go on the first two channel controls before recording starts;
        ' later legend checks look for "Oven" on channel 1 and "Room" on channel 2, and the first
        ' row records these values.
        f.tcc(0).Description = "Oven"
        f.tcc(0).ShowAmbient = True
        f.tcc(0).ProcessValue = 21.5D
        f.tcc(0).AmbValue = 19.2D
        f.tcc(1).Description = "Room"
        f.tcc(1).ProcessValue = 40D
        ' The dialog's answer is queued before the menu click below shows dlgStartLog, and the
        ' answer ends with OK inside the dialog.
        FormHost.WhenShown(Of dlgStartLog)(Sub(d)
                                               ' Only the first two of the twelve list entries are
                                               ' checked, which gives channels 1 and 2.
                                               For i As Integer = 0 To 11
                                                   d.lstChannel.SetItemChecked(i, i < 2)
                                               Next
                                               ' chkVisible and chkAmb act on the selected channel,
                                               ' so channel 2 is selected and made visible first,
                                               ' then channel 1 gets both Visible and Ambient; this
                                               ' order leaves channel 2 without an ambient line,
                                               ' hence three series.
                                               d.lstChannel.SelectedIndex = 1
                                               d.chkVisible.Checked = True
                                               d.lstChannel.SelectedIndex = 0
                                               d.chkVisible.Checked = True
                                               d.chkAmb.Checked = True
                                               d.cboInterval.SelectedItem = "1 Hour"
                                               ' points is the text of a cboDataPoints item; with
                                               ' "1000" the table ends at 1001 rows.
                                               d.cboDataPoints.SelectedItem = points
                                               ' Both radio buttons are set, one from stopAtEnd and
                                               ' one from its negation, so either answer is given
                                               ' whatever was selected before.
                                               d.rbStop.Checked = stopAtEnd
                                               d.rbContinue.Checked = Not stopAtEnd
                                               d.OK_Button.PerformClick()
                                           End Sub)
        f.ChangesMade = False ' as after a save: no prompt to save the last recording
        ' This click already puts one row in the table: after three ticks the first test counts
        ' four.
        f.mtsStartDataLog.PerformClick()
    End Sub

    ' n ticks of the recording timer
    Private Shared Sub Tick(ByVal f As frmMain, ByVal n As Integer)
        For i As Integer = 1 To n
            ' The handler is private, so it is reached through CallPrivate with the timer as
            ' sender, as a real tick would pass it.
            CallPrivate(f, "tmrRTChart_Tick", f.tmrRTChart, EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Table(ByVal f As frmMain) As DataTable
        ' tblData is a private instance field of frmMain; it is read by reflection on each call,
        ' so every assertion sees the table the form holds at that moment.
        Return CType(GetType(frmMain).GetField("tblData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), DataTable)
    End Function

    <Fact>
    Public Sub RecordingAddsRowsAndPointsAndEndsOrScrollsAtTheLimit()
        FormHost.OnOwnForm(Sub(f)
                               ' Cancel leaves the point count as it was
                               Dim points As Integer = MaxDataPoints
                               ' The dialog is cancelled after 32000 is picked, so MaxDataPoints,
                               ' a shared setting read just before, must keep its old value.
                               FormHost.WhenShown(Of dlgStartLog)(Sub(d)
                                                                      d.cboDataPoints.SelectedItem = "32000"
                                                                      d.Cancel_Button.PerformClick()
                                                                  End Sub)
                               f.ChangesMade = False
                               f.mtsStartDataLog.PerformClick()
                               Assert.Equal(points, MaxDataPoints)

                               ' With 1000 points and stop at the end, the start adds one row and
                               ' each tick adds one more: 1 + 3 = 4 rows and four points on each
                               ' of the three lines.
                               StartRecording(f, "1000", True)
                               Tick(f, 3)
                               ' 1-P, 1-A and 2-P, each with a point per row
                               Assert.Equal(3, f.ncChart.Series.Count)
                               Assert.Equal(4, Table(f).Rows.Count)
                               For i As Integer = 0 To 2
                                   Assert.Equal(4, f.ncLine(i).Values.Count)
                               Next
                               Assert.Equal(f.tcc(0).LoggingProcessValue, f.ncLine(0).Values(3))
                               Assert.Equal(f.tcc(0).LoggingAmbientValue, f.ncLine(1).Values(3))
                               ' 998 more ticks run the recording to its limit; the assertions
                               ' expect 1001 rows and points with the timer off, not one row per
                               ' tick.
                               Tick(f, 998)
                               Assert.Equal("Session Ended", f.lblStatusLog.Text)
                               Assert.False(f.tmrRTChart.Enabled)
                               Assert.Equal(1001, Table(f).Rows.Count)
                               Assert.Equal(1001, f.ncLine(0).Values.Count)

                               ' With keep scrolling, 1010 ticks go past the limit, yet the table
                               ' and lines stay at 1001 entries while the timer keeps running.
                               StartRecording(f, "1000", False)
                               Tick(f, 1010)
                               Assert.True(f.tmrRTChart.Enabled)
                               Assert.Equal(1001, Table(f).Rows.Count)
                               Assert.Equal(1001, f.ncLine(2).Values.Count)
                               ' A bottom axis label every MaxDataPoints / 5 points
                               Assert.Equal(6, f.ncChart.Axis(StandardAxis.PrimaryX).Labels.Count)
                           End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesTheTableAndOpenShowsTheFilesValues()
        FormHost.OnOwnForm(Sub(f)
                               StartRecording(f, "1000", False)
                               Tick(f, 4)
                               ' The recording is stopped before saving so the table no longer
                               ' grows: the start row plus 4 ticks leave 5 rows.
                               f.StopDataLog()
                               Dim file As String = IO.Path.GetTempFileName()
                               ' DataTable2CSV is given the path and a comma separator; each row's
                               ' ItemArray joined by commas must be among the file's lines,
                               ' wherever it sits, since header lines come first.
                               CallPrivate(f, "DataTable2CSV", file, ",")
                               Dim saved() As String = IO.File.ReadAllLines(file)
                               For Each r As DataRow In Table(f).Rows
                                   Assert.Contains(String.Join(",", r.ItemArray), saved)
                               Next

                               ' The same file with other values, opened over the recording
                               For i As Integer = 0 To saved.Length - 1
                                   ' Only data lines are rewritten: six cells (point, date, time
                                   ' and the three series) and a numeric first cell; header lines
                                   ' fail one of these tests.
                                   Dim cells() As String = saved(i).Split(","c)
                                   If cells.Length = 6 AndAlso IsNumeric(cells(0)) Then
                                       For c As Integer = 3 To 5
                                           ' Column c of point r becomes 100*c + r followed by
                                           ' ".5", e.g. point 2, column 4 becomes "402.5", so a
                                           ' swapped row or column would show.
                                           cells(c) = (100 * c + CInt(cells(0))).ToString & ".5"
                                       Next
                                       saved(i) = String.Join(",", cells)
                                   End If
                               Next
                               IO.File.WriteAllLines(file, saved)
                               ' CSV2DataTable reads the changed file back into the table and the
                               ' chart lines, replacing the recording just made.
                               CallPrivate(f, "CSV2DataTable", file, ",")
                               IO.File.Delete(file)

                               Assert.Equal(5, Table(f).Rows.Count)
                               For i As Integer = 0 To 2
                                   Assert.Equal(5, f.ncLine(i).Values.Count)
                                   For r As Integer = 0 To 4
                                       Assert.Equal(CStr(100 * (i + 3) + r) & ".5", Table(f).Rows(r).Item(i + 3))
                                       Assert.Equal(100 * (i + 3) + r + 0.5, f.ncLine(i).Values(r))
                                   Next
                               Next
                               ' After the open, the log legend still names channel 2 after its
                               ' description.
                               Assert.Contains("2-P = Room", f.txtLogLegend.Text)
                           End Sub)
    End Sub

    <Fact>
    Public Sub OpenShowsAFewRowsOfEveryChannelWithItsAmbient()
        FormHost.OnOwnForm(Sub(f)
                               ' The twelve shared ChartDS entries are kept aside and copied back
                               ' in Finally, whether or not the assertions pass.
                               Dim saved() As ChartDataSource = CType(ChartDS.Clone, ChartDataSource())
                               Dim file As String = IO.Path.GetTempFileName()
                               ' The header is an interval line, then DataPoint, Date, Time and 24
                               ' columns C1 to C24.
                               Dim lines As New List(Of String) From {"Interval:,1,Seconds", "DataPoint,Date,Time"}
                               For c As Integer = 1 To 24
                                   lines(1) &= ",C" & c
                               Next
                               For r As Integer = 0 To 2
                                   ' Each row holds point r, a date and time r seconds apart, then
                                   ' 24 values of 20.5.
                                   lines.Add(String.Format("{0},{1:d},{1:T}", r, Now.AddSeconds(r)) & String.Concat(Enumerable.Repeat(",20.5", 24)))
                               Next
                               IO.File.WriteAllLines(file, lines)
                               Try
                                   ' Every channel is enabled with its ambient, so opening should
                                   ' give 24 series, the last of them with the file's three rows.
                                   For i As Integer = 0 To 11
                                       ChartDS(i).Enabled = True
                                       ChartDS(i).IncludeAmbient = True
                                   Next
                                   CallPrivate(f, "CSV2DataTable", file, ",")
                                   Assert.Equal(24, f.ncChart.Series.Count)
                                   Assert.Equal(3, f.ncLine(23).Values.Count)
                               Finally
                                   Array.Copy(saved, ChartDS, 12)
                                   IO.File.Delete(file)
                               End Try
                           End Sub)
    End Sub

    <Fact>
    Public Sub LineOptionsHideALineOnTheChartAndInItsLegendOnly()
        FormHost.OnOwnForm(Sub(f)
                               StartRecording(f, "1000", False)
                               Assert.True(f.ncLine(2).Visible)
                               FormHost.WhenShown(Of dlgLines)(Sub(d)
                                                                   ' In dlgLines, list index 1 is channel 2, while its
                                                                   ' chart line is ncLine(2), because channel 1 has two
                                                                   ' lines before it.
                                                                   d.lstChannel.SelectedIndex = 1
                                                                   d.chkVisible.Checked = False
                                                                   d.OK_Button.PerformClick()
                                                               End Sub)
                               f.mtsLineOptions.PerformClick()

                               Assert.False(f.ncLine(2).Visible)
                               Assert.True(f.ncLine(1).Visible)
                               ' The chart legend keeps 1-A and drops 2-P, while the log legend
                               ' still lists 2-P: hiding acts on the chart only.
                               Assert.Contains("1-A = Oven  Ambient", f.txtCLegend.Text)
                               Assert.DoesNotContain("2-P", f.txtCLegend.Text)
                               Assert.Contains("2-P = Room  Process", f.txtLogLegend.Text)
                           End Sub)
    End Sub

    ' A mouse event of the chart, as the chart control raises it
    Private Shared Sub Mouse(ByVal f As frmMain, ByVal handler As String, ByVal p As Point)
        ' Left button, one click, no wheel delta, at p in the control's coordinates, with
        ' ncControl as sender.
        CallPrivate(f, handler, f.ncControl, New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

    <Fact>
    Public Sub DataZoomShowsTheDraggedBoxAndTheFloatingCursorReadsThePointUnderIt()
        FormHost.OnOwnForm(Sub(f)
                               StartRecording(f, "1000", False)
                               Tick(f, 10)
                               ' Tab 1 is selected and messages are pumped so the chart is laid
                               ' out before pixel positions are turned into axis values.
                               f.TabControl1.SelectedIndex = 1
                               Application.DoEvents()
                               ' a sits a quarter of the way across and down, b halfway; on a 400
                               ' by 300 control they are (100,75) and (200,150).
                               Dim a As New Point(f.ncControl.Width \ 4, f.ncControl.Height \ 4)
                               Dim b As New Point(f.ncControl.Width \ 2, f.ncControl.Height \ 2)
                               Dim axes() As StandardAxis = {StandardAxis.PrimaryX, StandardAxis.PrimaryY, StandardAxis.SecondaryY}
                               ' Expected values are read before zooming, because ValueAt after
                               ' the zoom would use the new ranges.
                               Dim expected As New List(Of Double())
                               For Each axis As StandardAxis In axes
                                   expected.Add(New Double() {f.ncControl.ValueAt(axis, a), f.ncControl.ValueAt(axis, b)})
                               Next

                               ' In data zoom mode, down at a, drag to b and up at b must set each
                               ' axis to the span between its two values, smaller first, equal to
                               ' six decimal places.
                               f.mtsDataZoom.PerformClick()
                               Mouse(f, "ncControl_MouseDown", a)
                               Mouse(f, "ncControl_MouseMove", b)
                               Mouse(f, "ncControl_MouseUp", b)
                               For i As Integer = 0 To 2
                                   Assert.Equal(Math.Min(expected(i)(0), expected(i)(1)), f.ncChart.Axis(axes(i)).Min, 6)
                                   Assert.Equal(Math.Max(expected(i)(0), expected(i)(1)), f.ncChart.Axis(axes(i)).Max, 6)
                               Next

                               ' The floating cursor takes the point number as the rounded X value
                               ' under the mouse, e.g. 4.6 gives point 5, and shows that row's
                               ' date and time cells and the primary Y value to one decimal.
                               f.mtsFloatCursor.PerformClick()
                               Mouse(f, "ncControl_MouseMove", a)
                               Dim n As Integer = CInt(Math.Round(f.ncControl.ValueAt(StandardAxis.PrimaryX, a)))
                               Assert.Equal("Point: " & n, f.lblCursorPoint.Text)
                               Assert.Equal(Table(f).Rows(n).Item(1) & " " & Table(f).Rows(n).Item(2), f.lblCursorX.Text)
                               Assert.Equal("Value: " & f.ncControl.ValueAt(StandardAxis.PrimaryY, a).ToString("0.0"), f.lblCursorY.Text)

                               ' The tracking cursor, chosen after it, reads its line (2-P) at the point under the mouse
                               CallPrivate(f, "mtsChart_DropDownOpening", f.mtsChart, EventArgs.Empty)
                               f.cbomtsTrackCursor.SelectedIndex = 2
                               CallPrivate(f, "mtsChart_DropDownClosed", f.mtsChart, EventArgs.Empty)
                               f.mtsTrackCursor.PerformClick()
                               Mouse(f, "ncControl_MouseMove", a)
                               Assert.Equal("Point: " & n, f.lblCursorPoint.Text)
                               ' Unlike the floating cursor's "0.0" format, the tracking readout
                               ' formats the line's own value at point n with the line's value
                               ' formatter.
                               Assert.Equal("Value: " & f.ncLine(2).Values.ValueFormatter.FormatValue(f.ncLine(2).Values(n)), f.lblCursorY.Text)
                           End Sub)
    End Sub

    <Fact>
    Public Sub ExportCopiesAPictureOfTheChart()
        FormHost.OnOwnForm(Sub(f)
                               StartRecording(f, "1000", False)
                               Tick(f, 5)
                               f.TabControl1.SelectedIndex = 1
                               Application.DoEvents()
                               Dim picture As Bitmap = Nothing
                               ' The export window is answered from inside: copy, read the
                               ' clipboard, close.
                               FormHost.WhenShown(Of SollaTra.lib.ExportGraph)(Sub(eg)
                                                                                   CallPrivate(eg, "btnCopy_Click", Nothing, EventArgs.Empty)
                                                                                   ' Windows keeps the bitmap; Mono keeps only the encoded image stream.
                                                                                   Dim data As IDataObject = Clipboard.GetDataObject()
                                                                                   picture = CType(Clipboard.GetImage(), Bitmap)
                                                                                   For Each name As String In data.GetFormats()
                                                                                       ' A stream format is tried only while no bitmap has
                                                                                       ' been found, and the first readable one is used.
                                                                                       If picture Is Nothing AndAlso TypeOf data.GetData(name) Is IO.Stream Then picture = New Bitmap(CType(data.GetData(name), IO.Stream))
                                                                                   Next
                                                                                   CallPrivate(eg, "btnClose_Click", Nothing, EventArgs.Empty)
                                                                               End Sub)
                               f.mtsExportChart.PerformClick()
                               ' Its Close button gives the main window back
                               Assert.True(f.Enabled)
                               Assert.NotNull(picture)
                               ' The copied picture must have the size of the chart control.
                               Assert.Equal(f.ncControl.Size, picture.Size)
                               Dim red As Boolean = False
                               ' Every second column and every row are scanned for a pixel with
                               ' red over 200 and green and blue under 80.
                               For x As Integer = 0 To picture.Width - 1 Step 2
                                   For y As Integer = 0 To picture.Height - 1
                                       Dim c As Color = picture.GetPixel(x, y)
                                       red = red Or (c.R > 200 And c.G < 80 And c.B < 80)
                                   Next
                               Next
                               Assert.True(red, "the red line of channel 1 is in the picture")
                           End Sub)
    End Sub

    ' Jobs the printer (cups-pdf) has finished
    Private Shared Function CompletedJobs() As Integer
        ' lpstat lists finished jobs, one per line; standard output is read to the end before
        ' WaitForExit so a full pipe cannot stall the process.
        Dim lpstat As Process = Process.Start(New ProcessStartInfo("lpstat", "-W completed -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim jobs As String = lpstat.StandardOutput.ReadToEnd()
        lpstat.WaitForExit()
        ' The count of non-empty lines is the number of finished jobs.
        Return jobs.Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    <Fact>
    Public Sub PrintPreviewShowsEachTabAndPrintAfterItReachesThePrinter()
        FormHost.OnOwnForm(Sub(f)
                               StartRecording(f, "1000", False)
                               Tick(f, 3)
                               Dim pages As Integer
                               ' The handler counts every page PrintDoc renders, in preview or
                               ' print, and stays attached for the whole test, so pages is set to
                               ' 0 before each tab.
                               AddHandler f.PrintDoc.PrintPage, Sub(s, e) pages += 1
                               For tab As Integer = 0 To 2
                                   f.TabControl1.SelectedIndex = tab
                                   Application.DoEvents()
                                   pages = 0
                                   FormHost.WhenShown(Of PrintPreviewDialog)(Sub(d)
                                                                                 ' The preview is closed once a page has been
                                                                                 ' rendered, or after 10 seconds without one, which
                                                                                 ' the assertion then reports.
                                                                                 FormHost.WaitFor(Function() pages > 0, 10000)
                                                                                 d.Close()
                                                                             End Sub)
                                   f.mtsPrintPreview.PerformClick()
                                   Assert.True(pages > 0, "a preview page of tab " & tab)
                               Next

                               ' The finished-job count is taken before printing, so any job
                               ' finished afterward within 30 seconds passes.
                               Dim done As Integer = CompletedJobs()
                               ' The form matched with "Print" is answered by clicking its
                               ' AcceptButton.
                               FormHost.WhenShown(Of Form)(Sub(d) CType(d.AcceptButton, Button).PerformClick(), "Print")
                               f.mtsPrint.PerformClick()
                               Assert.True(FormHost.WaitFor(Function() CompletedJobs() > done, 30000), "the printer received the page")
                           End Sub)
    End Sub

End Class
