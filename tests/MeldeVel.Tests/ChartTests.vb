Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Nevron.Chart

''' <summary>
''' Recording, save and open, legends, export and print preview, each through frmMain as the
''' program builds it: the form is shown, so its Load runs, on a thread of the test's own.
''' </summary>
Public Class ChartTests

    ' Runs body on an STA thread with that thread's frmMain, shown, then disposes the form.
    Private Shared Sub OnForm(ByVal body As Action(Of frmMain))
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim f As frmMain = Nothing
                                Try
                                    f = Global.MeldeVel.My.MyProject.Forms.frmMain
                                    f.Show()
                                    f.WindowState = FormWindowState.Normal
                                    Application.DoEvents()
                                    body(f)
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                ' Stops what FormClosing stops, without its save prompt and settings
                                Try
                                    f.tmrRTChart.Enabled = False
                                    For Each w As String In {"cWatcher", "dWatcher"}
                                        TryCast(GetType(frmMain).GetProperty(w, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), IDisposable)?.Dispose()
                                    Next
                                    f.Dispose()
                                Catch ex As Exception
                                    failure = If(failure, ex)
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' What dlgStartLog's OK stores: channel 1 with its ambient, channel 2 process only; the
    ' interval is long enough that the real timer never ticks during a test.
    Private Shared Sub ChooseChannels(ByVal f As frmMain, ByVal points As Integer, ByVal termination As Integer)
        For i As Integer = 0 To 11
            ChartDS(i).Enabled = i < 2
            ChartDS(i).Visible = True
            ChartDS(i).IncludeAmbient = i = 0
            ChartDS(i).ProcColor = Color.Red.ToArgb
            ChartDS(i).AmbColor = Color.Blue.ToArgb
            ChartDS(i).PlotProcLeftAxis = True
            ChartDS(i).PlotAmbLeftAxis = False
        Next
        LogInterval = 3600
        MaxDataPoints = points
        LogTermination = termination
        f.tcc(0).Description = "Oven"
        f.tcc(0).ProcessValue = 21.5D
        f.tcc(0).AmbValue = 19.2D
        f.tcc(1).Description = "Room"
        f.tcc(1).ProcessValue = 40D
        f.SetLeftAxisLimits(0, 100)
        f.SetRightAxisLimits(0, 100)
    End Sub

    ' n ticks of the recording timer
    Private Shared Sub Tick(ByVal f As frmMain, ByVal n As Integer)
        For i As Integer = 1 To n
            CallPrivate(f, "tmrRTChart_Tick", f.tmrRTChart, EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Table(ByVal f As frmMain) As DataTable
        Return CType(GetType(frmMain).GetField("tblData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), DataTable)
    End Function

    Private Shared Function Text(ByVal t As DataTable) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As DataColumn In t.Columns
            sb.Append(c.ColumnName).Append("|")
        Next
        For Each r As DataRow In t.Rows
            sb.AppendLine().Append(String.Join("|", r.ItemArray))
        Next
        Return sb.ToString
    End Function

    <Fact>
    Public Sub RecordingAddsRowsAndPointsAndEndsOrScrollsAtTheLimit()
        OnForm(Sub(f)
                   ChooseChannels(f, 5, 0)
                   f.StartDataLog()
                   Tick(f, 3)
                   ' 1-P, 1-A and 2-P, each with a point per row
                   Assert.Equal(3, f.ncChart.Series.Count)
                   Assert.Equal(4, Table(f).Rows.Count)
                   For i As Integer = 0 To 2
                       Assert.Equal(4, f.ncLine(i).Values.Count)
                   Next
                   Assert.Equal(f.tcc(0).LoggingProcessValue, f.ncLine(0).Values(3))
                   Assert.Equal(f.tcc(0).LoggingAmbientValue, f.ncLine(1).Values(3))
                   Tick(f, 3)
                   Assert.Equal("Session Ended", f.lblStatusLog.Text)
                   Assert.False(f.tmrRTChart.Enabled)
                   Assert.Equal(6, Table(f).Rows.Count)
                   Assert.Equal(6, f.ncLine(0).Values.Count)

                   ChooseChannels(f, 10, 1)
                   f.StartDataLog()
                   Tick(f, 15)
                   Assert.True(f.tmrRTChart.Enabled)
                   Assert.Equal(11, Table(f).Rows.Count)
                   Assert.Equal(11, f.ncLine(2).Values.Count)
                   ' A bottom axis label every MaxDataPoints / 5 points
                   Assert.Equal(6, f.ncChart.Axis(StandardAxis.PrimaryX).Labels.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndOpenGiveTheSameTableAndSeries()
        OnForm(Sub(f)
                   ChooseChannels(f, 10, 1)
                   f.StartDataLog()
                   Tick(f, 4)
                   f.StopDataLog()
                   Dim saved As String = Text(Table(f))
                   Dim file As String = IO.Path.GetTempFileName()
                   CallPrivate(f, "DataTable2CSV", file, ",")
                   CallPrivate(f, "CSV2DataTable", file, ",")
                   IO.File.Delete(file)

                   Assert.Equal(saved, Text(Table(f)))
                   Assert.Equal(3, f.ncChart.Series.Count)
                   Dim names() As String = {"1-P", "1-A", "2-P"}
                   For i As Integer = 0 To 2
                       Assert.Equal(names(i), f.ncLine(i).Name)
                       Assert.Equal(5, f.ncLine(i).Values.Count)
                       For r As Integer = 0 To 4
                           Assert.Equal(Double.Parse(CStr(Table(f).Rows(r).Item(i + 3))), f.ncLine(i).Values(r))
                       Next
                   Next
                   Assert.Contains("2-P = Room", f.txtLogLegend.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LegendsListEverySeriesAndTheChartOnlyTheVisible()
        OnForm(Sub(f)
                   ChooseChannels(f, 10, 1)
                   ChartDS(1).Visible = False
                   f.StartDataLog()
                   Assert.Contains("1-P = Oven  Process", f.txtLogLegend.Text)
                   Assert.Contains("1-A = Oven  Ambient", f.txtLogLegend.Text)
                   Assert.Contains("2-P = Room  Process", f.txtLogLegend.Text)
                   Assert.Contains("1-A = Oven  Ambient", f.txtCLegend.Text)
                   Assert.DoesNotContain("2-P", f.txtCLegend.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportCopiesAPictureOfTheChart()
        OnForm(Sub(f)
                   ChooseChannels(f, 10, 1)
                   f.StartDataLog()
                   Tick(f, 5)
                   f.TabControl1.SelectedIndex = 1
                   Application.DoEvents()
                   Dim eg As New SollaTra.lib.ExportGraph
                   eg.ChartObject = f.ncControl
                   eg.Show()
                   Application.DoEvents()
                   CallPrivate(eg, "btnCopy_Click", Nothing, EventArgs.Empty)
                   eg.Dispose()

                   ' Windows keeps the bitmap; Mono keeps only the encoded image stream.
                   Dim data As IDataObject = Clipboard.GetDataObject()
                   Dim picture As Bitmap = CType(Clipboard.GetImage(), Bitmap)
                   For Each name As String In data.GetFormats()
                       If picture Is Nothing AndAlso TypeOf data.GetData(name) Is IO.Stream Then picture = New Bitmap(CType(data.GetData(name), IO.Stream))
                   Next
                   Assert.NotNull(picture)
                   Assert.Equal(f.ncControl.Size, picture.Size)
                   Dim red As Boolean = False
                   For x As Integer = 0 To picture.Width - 1 Step 2
                       For y As Integer = 0 To picture.Height - 1
                           Dim c As Color = picture.GetPixel(x, y)
                           red = red Or (c.R > 200 And c.G < 80 And c.B < 80)
                       Next
                   Next
                   Assert.True(red, "the red line of channel 1 is in the picture")

                   ' As the menu shows it: its Close button gives the main window back
                   Dim closer As New Windows.Forms.Timer With {.Interval = 300}
                   AddHandler closer.Tick, Sub()
                                               closer.Stop()
                                               For Each open As Form In Application.OpenForms
                                                   If TypeOf open Is SollaTra.lib.ExportGraph Then
                                                       CallPrivate(open, "btnClose_Click", Nothing, EventArgs.Empty)
                                                       Exit For
                                                   End If
                                               Next
                                           End Sub
                   closer.Start()
                   f.mtsExportChart.PerformClick()
                   Assert.True(f.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewAndPrinterMakeAPageForEachTab()
        OnForm(Sub(f)
                   ChooseChannels(f, 10, 1)
                   f.StartDataLog()
                   Tick(f, 3)
                   For tab As Integer = 0 To 2
                       f.TabControl1.SelectedIndex = tab
                       Application.DoEvents()
                       If tab = 0 Then f.m_PrintBitmap = f.GetFormImage()
                       Dim preview As New PreviewPrintController
                       f.PrintDoc.PrintController = preview
                       f.PrintDoc.Print()
                       Assert.NotEmpty(preview.GetPreviewPageInfo())
                       ' and on the printer (cups-pdf)
                       f.PrintDoc.PrintController = New StandardPrintController
                       f.PrintDoc.Print()
                   Next
               End Sub)
    End Sub

End Class
