Imports System.Drawing.Printing
Imports Nevron.Chart
Imports Nevron.Chart.WinForm

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Chart, Recording and Print Declarations"
    ''' <summary>
    ''' Numbers of the tags each series carries; the legends, cursors and saved file read them back
    ''' by these numbers.
    ''' </summary>
    Public Enum AttributeTag
        Axis = 0
        ProcAmb = 1
        ControlNo = 2
        Units = 3
    End Enum

    ' The chart control in the chart tab (Panel4) and its chart
    Public WithEvents ncControl As NChartControl
    Public ncChart As NChart
    ' The created series packed from 0: up to a process and an ambient series per channel
    Public ncLine(23) As NLineSeries
    Public DataPoint As NDataPoint
    ' The series the tracking cursor follows, -1 when none is chosen
    Public LineIndex As Integer = -1
    ' Set once startup, and the chart, are ready
    Public ControlsLoaded As Boolean
    Public ChartLoaded As Boolean
    Public NoDataPoints As Boolean
    Public HeaderFileName As String
    ' The last DataPoint number and the bottom axis label spacing, in data points
    Public TotalDPCount As Integer
    Public XLabelDPCount As Integer
    Public MaxChartXLabels As Integer
    Public DataPointsBetweenXTicks As Integer
    Public ChartXStartTime As String
    ' Time of the data point being added
    Public DataDateTime As Date
    ' The monitor tab's image, taken while the form shows it, for printing
    Public m_PrintBitmap As Bitmap
    Public WithEvents PrintDoc As New PrintDocument

    ' Mouse modes of the chart, switched by the menus, and a drag in progress
    Private m_MouseZoom, m_DataZoom, m_Pan, m_FloatCursor, m_TrackCursor, m_Dragging As Boolean
    Private m_DragFrom As Point
    Private Shared ReadOnly ChartAxes() As StandardAxis = {StandardAxis.PrimaryX, StandardAxis.PrimaryY, StandardAxis.SecondaryY}
    ' Next data log row to print
    Private m_PrintRow As Integer
#End Region

#Region "Chart Setup"
    ''' <summary>
    ''' Puts the chart control in the chart tab, with the chart context menu. Recording waits for
    ''' ChartLoaded.
    ''' </summary>
    Public Sub LoadChart()
        ncControl = New NChartControl()
        ncControl.Dock = DockStyle.Fill
        ncControl.ContextMenuStrip = cmsChart
        ' Zooming in makes the chart larger than the panel, which then scrolls
        Panel4.AutoScroll = True
        Panel4.Controls.Add(ncControl)
        ncChart = ncControl.Chart
        ' Until a log or a file sets its label spacing, the bottom axis is numbered by data point
        With ncChart.Axis(StandardAxis.PrimaryX).DimensionScale
            .AutoLabels = True
            .NumberOfDataPointsBetweenTicks = 10
            .MinorTickCount = 1
        End With
        FixAxisTitles()
        ChartLoaded = True
    End Sub

    Public Sub SetLeftAxisLimits(ByVal Min As Double, ByVal Max As Double)
        SetAxisView(StandardAxis.PrimaryY, Min, Max)
        ncControl.Invalidate()
    End Sub

    Public Sub SetRightAxisLimits(ByVal Min As Double, ByVal Max As Double)
        SetAxisView(StandardAxis.SecondaryY, Min, Max)
        ncControl.Invalidate()
    End Sub

    Public Sub FixAxisTitles()
        ncChart.Axis(StandardAxis.PrimaryY).Title = LeftAxis.Title
        ncChart.Axis(StandardAxis.SecondaryY).Title = RightAxis.Title
        ncControl.Invalidate()
    End Sub
#End Region

#Region "Chart Data"
    Public Sub ClearChart()
        ncChart.Series.Clear()
        ncChart.Axis(StandardAxis.PrimaryX).Labels.Clear()
        Array.Clear(ncLine, 0, ncLine.Length)
        LineIndex = -1
        ncControl.Refresh()
    End Sub

    ''' <summary>
    ''' Adds to every series its channel's logging value (process or ambient, by the series' tags)
    ''' as the newest point. Like AddTableData it keeps at most MaxDataPoints + 1 points, dropping
    ''' the oldest, so point r is row r of the table.
    ''' </summary>
    Private Sub AddChartData()
        Dim i, c As Integer
        Dim n As Integer = 0
        Dim dropped As Boolean = False
        Dim value As Double

        For i = 0 To ncChart.Series.Count - 1
            c = CInt(Val(ncLine(i).Tags(AttributeTag.ControlNo)))
            If ncLine(i).Tags(AttributeTag.ProcAmb) = "Ambient" Then
                value = tcc(c).LoggingAmbientValue
            Else
                value = tcc(c).LoggingProcessValue
            End If
            With ncLine(i).Values
                If .Count > MaxDataPoints Then
                    .RemoveAt(0)
                    dropped = True
                End If
                .Add(value)
                n = .Count
            End With
        Next i
        If n = 0 Then Exit Sub

        ' A label every DataPointsBetweenXTicks points from the oldest. Once points scroll off, the
        ' labels are written again from the times in the table, whose row r is point r.
        Dim spacing As Integer = Math.Max(1, DataPointsBetweenXTicks)
        With ncChart.Axis(StandardAxis.PrimaryX).Labels
            If dropped Then
                .Clear()
                For r As Integer = 0 To tblData.Rows.Count - 1 Step spacing
                    .Add(XAxisLabel(CDate(tblData.Rows(r).Item(1) & " " & tblData.Rows(r).Item(2))))
                Next
            ElseIf (n - 1) Mod spacing = 0 Then
                .Add(XAxisLabel(DataDateTime))
            End If
        End With
        ncControl.Refresh()
    End Sub

    ' The bottom axis label of a time, as DataTable2Chart writes it
    Private Shared Function XAxisLabel(ByVal d As Date) As String
        Return d.ToLongTimeString & vbCrLf & d.ToShortDateString
    End Function
#End Region

#Region "Chart Zoom, Pan and Cursors"
    ' Zoom in and out resize the chart in its scrolling panel; Reset Chart Size fits it again.
    Public Sub ZoomIn()
        ScaleChart(1.25)
    End Sub

    Public Sub ZoomOut()
        ScaleChart(0.8)
    End Sub

    Private Sub ScaleChart(ByVal factor As Double)
        Dim w As Integer = CInt(ncControl.Width * factor)
        Dim h As Integer = CInt(ncControl.Height * factor)
        ' Never smaller than the panel: there it simply fills the panel
        If w <= Panel4.ClientSize.Width Or h <= Panel4.ClientSize.Height Then
            ResetChartSize()
        Else
            ncControl.Dock = DockStyle.None
            ncControl.Size = New Size(w, h)
        End If
    End Sub

    Public Sub ResetChartSize()
        ncControl.Dock = DockStyle.Fill
    End Sub

    ' Shows all data points again, and the configured ranges of the left and right axes
    Public Sub ResetAxis()
        With ncChart.Axis(StandardAxis.PrimaryX)
            .Min = Double.NaN
            .Max = Double.NaN
        End With
        SetLeftAxisLimits(LeftAxis.Min, LeftAxis.Max)
        SetRightAxisLimits(RightAxis.Min, RightAxis.Max)
    End Sub

    ' Mouse zoom: a click zooms in around the point, a click with Shift zooms out
    Public Sub MouseZoom(ByVal OnOff As Boolean)
        m_MouseZoom = OnOff
        SetChartCursor()
    End Sub

    ' Data zoom: the rectangle dragged over fills the chart
    Public Sub DataZoom(ByVal OnOff As Boolean)
        m_DataZoom = OnOff
        SetChartCursor()
    End Sub

    ' Pan: dragging moves the data with the mouse
    Public Sub DataPan(ByVal OnOff As Boolean)
        m_Pan = OnOff
        SetChartCursor()
    End Sub

    ' The floating and tracking cursors exclude each other: turning one on turns the other off
    Public Sub FloatingDataCursor(ByVal OnOff As Boolean)
        m_FloatCursor = OnOff
        If OnOff Then m_TrackCursor = False
    End Sub

    Public Sub TrackingDataCursor(ByVal OnOff As Boolean)
        m_TrackCursor = OnOff
        If OnOff Then m_FloatCursor = False
    End Sub

    Private Sub SetChartCursor()
        ncControl.Cursor = If(m_Pan, Cursors.SizeAll, If(m_MouseZoom Or m_DataZoom, Cursors.Cross, Cursors.Default))
    End Sub

    ' Shows lo to hi (in either order) on one axis
    Private Sub SetAxisView(ByVal axis As StandardAxis, ByVal lo As Double, ByVal hi As Double)
        With ncChart.Axis(axis)
            .Min = Math.Min(lo, hi)
            .Max = Math.Max(lo, hi)
        End With
    End Sub

    Private Sub ncControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ncControl.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        m_DragFrom = e.Location
        m_Dragging = m_DataZoom Or m_Pan
        If m_MouseZoom Then
            Dim f As Double = If((Control.ModifierKeys And Keys.Shift) = Keys.Shift, 2, 0.5)
            For Each a As StandardAxis In ChartAxes
                Dim v As Double = ncControl.ValueAt(a, e.Location)
                With ncChart.Axis(a)
                    SetAxisView(a, v - (v - .ViewMin) * f, v + (.ViewMax - v) * f)
                End With
            Next
            ncControl.Refresh()
        End If
    End Sub

    Private Sub ncControl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ncControl.MouseMove
        If m_Dragging And m_Pan Then
            ' The data under the pointer follows it
            For Each a As StandardAxis In ChartAxes
                Dim d As Double = ncControl.ValueAt(a, m_DragFrom) - ncControl.ValueAt(a, e.Location)
                With ncChart.Axis(a)
                    SetAxisView(a, .ViewMin + d, .ViewMax + d)
                End With
            Next
            m_DragFrom = e.Location
            ncControl.Refresh()
        ElseIf m_Dragging And m_DataZoom Then
            ncControl.Refresh()
            Using g As Graphics = ncControl.CreateGraphics()
                g.DrawRectangle(Pens.Gray, Math.Min(e.X, m_DragFrom.X), Math.Min(e.Y, m_DragFrom.Y), Math.Abs(e.X - m_DragFrom.X), Math.Abs(e.Y - m_DragFrom.Y))
            End Using
        End If
        ShowCursorStatus(e.Location)
    End Sub

    Private Sub ncControl_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ncControl.MouseUp
        ' A mere click does not zoom
        If m_Dragging And m_DataZoom And Math.Abs(e.X - m_DragFrom.X) > 4 And Math.Abs(e.Y - m_DragFrom.Y) > 4 Then
            For Each a As StandardAxis In ChartAxes
                SetAxisView(a, ncControl.ValueAt(a, m_DragFrom), ncControl.ValueAt(a, e.Location))
            Next
        End If
        m_Dragging = False
        ncControl.Refresh()
    End Sub

    ''' <summary>
    ''' The floating cursor shows the point under the mouse, on the left axis; the tracking cursor
    ''' the point of ncLine(LineIndex) nearest the mouse along the bottom axis, on its own axis.
    ''' Shown are the data point number, its time from the data log, the value, and where the value
    ''' lies on its axis as a percentage.
    ''' </summary>
    Private Sub ShowCursorStatus(ByVal p As Point)
        Dim axis As StandardAxis = StandardAxis.PrimaryY
        Dim x As Double = ncControl.ValueAt(StandardAxis.PrimaryX, p)
        Dim y, best As Double
        Dim index As Integer
        Dim shown As String

        If m_FloatCursor Then
            y = ncControl.ValueAt(axis, p)
            index = CInt(Math.Round(x))
            shown = y.ToString("0.0")
        ElseIf m_TrackCursor And LineIndex >= 0 AndAlso LineIndex < ncChart.Series.Count AndAlso ncLine(LineIndex).Values.Count > 0 Then
            With ncLine(LineIndex)
                If .Tags(AttributeTag.Axis) = "Right" Then axis = StandardAxis.SecondaryY
                best = Double.MaxValue
                For i As Integer = 0 To .Values.Count - 1
                    Dim d As Double = Math.Abs(If(.XValues.Count = .Values.Count, .XValues(i), i) - x)
                    If d < best Then best = d : index = i
                Next
                y = .Values(index)
                shown = .Values.ValueFormatter.FormatValue(y)
            End With
        Else
            Exit Sub
        End If

        lblCursorPoint.Text = "Point: " & index.ToString
        If index >= 0 And index < tblData.Rows.Count Then
            lblCursorX.Text = tblData.Rows(index).Item(1) & " " & tblData.Rows(index).Item(2)
        Else
            lblCursorX.Text = ""
        End If
        lblCursorY.Text = "Value: " & shown
        With ncChart.Axis(axis)
            lblPercent.Text = ((y - .ViewMin) / (.ViewMax - .ViewMin)).ToString("0.0%") & " of axis"
        End With
    End Sub
#End Region

#Region "Print"
    ''' <summary>
    ''' An image of the monitor tab as the screen shows it, so the form must be showing.
    ''' </summary>
    Public Function GetFormImage() As Bitmap
        Dim r As Rectangle = TabPage1.RectangleToScreen(TabPage1.ClientRectangle)
        Dim b As New Bitmap(Math.Max(1, r.Width), Math.Max(1, r.Height))
        Using g As Graphics = Graphics.FromImage(b)
            g.CopyFromScreen(r.Location, Point.Empty, b.Size)
        End Using
        Return b
    End Function

    Public Sub PageSetup()
        Using dlg As New PageSetupDialog
            dlg.Document = PrintDoc
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Public Sub PrintPreview()
        ' Mono leaves the preview's controller on the document, which would take every later Print
        Dim controller As PrintController = PrintDoc.PrintController
        dlgPrintPreview.Document = PrintDoc
        dlgPrintPreview.ShowDialog(Me)
        PrintDoc.PrintController = controller
    End Sub

    Public Sub PrintToPrinter()
        dlgPrint.Document = PrintDoc
        If dlgPrint.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then PrintDoc.Print()
    End Sub

    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDoc.BeginPrint
        m_PrintRow = 0
    End Sub

    ''' <summary>
    ''' Prints what the chosen tab shows: the monitor image taken before printing, the chart drawn
    ''' over the margins, or the data log as text rows under the column names on as many pages as
    ''' it takes.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Within what the page can show: Mono keeps a landscape page upright
        Dim r As Rectangle = Rectangle.Intersect(e.MarginBounds, e.PageBounds)

        Select Case TabControl1.SelectedIndex
            Case 0
                If m_PrintBitmap IsNot Nothing Then
                    Dim f As Double = Math.Min(r.Width / m_PrintBitmap.Width, r.Height / m_PrintBitmap.Height)
                    e.Graphics.DrawImage(m_PrintBitmap, r.Left, r.Top, CInt(m_PrintBitmap.Width * f), CInt(m_PrintBitmap.Height * f))
                End If
            Case 1
                Using b As New Bitmap(r.Width, r.Height)
                    ncControl.ImageExporter.RenderToBitmap(b, False)
                    e.Graphics.DrawImage(b, r)
                End Using
            Case 2
                Dim h As Single = Font.GetHeight(e.Graphics)
                Dim w As Single = r.Width / Math.Max(1, tblData.Columns.Count)
                Dim y As Single = r.Top
                For c As Integer = 0 To tblData.Columns.Count - 1
                    e.Graphics.DrawString(tblData.Columns(c).ColumnName, Font, Brushes.Black, New RectangleF(r.Left + c * w, y, w, h))
                Next
                y += h * 1.5F
                Do While m_PrintRow < tblData.Rows.Count AndAlso y + h <= r.Bottom
                    For c As Integer = 0 To tblData.Columns.Count - 1
                        e.Graphics.DrawString(tblData.Rows(m_PrintRow).Item(c).ToString, Font, Brushes.Black, New RectangleF(r.Left + c * w, y, w, h))
                    Next
                    y += h
                    m_PrintRow += 1
                Loop
                e.HasMorePages = m_PrintRow < tblData.Rows.Count
        End Select
    End Sub
#End Region

End Class
