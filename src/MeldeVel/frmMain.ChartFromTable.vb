' Rebuilds the chart from the logged data table. After a row check, it clears the chart and adds
' one line series per enabled channel, plus an ambient series right after it when that is set.
' Series slot, series Id and table column advance together, so column 3 feeds the first series,
' column 4 the next, and so on. Columns 1 and 2 hold each row's date and time: the first row sets
' ChartXStartTime, and rows at each label interval become bottom-axis labels. Errors in the table
' show a message, restore the cursor and stop.
#Region "Imports"
Imports Microsoft.Win32
Imports System.Management
Imports ZENTATOR_Control
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports Nevron.Dom

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

 
#Region "Chart Functions"
    ''' <summary>
    ''' Reads the shared tblData, ChartDS settings and TotalDPCount, and writes ncLine,
    ''' ChartXStartTime and the bottom-axis labels. The axis settings below are applied even when
    ''' the early row check then exits.
    ''' </summary>
    Private Sub DataTable2Chart()
        ' Element 0 is the X column, and element 1 is replaced with each series' Y column before
        ' filling.
        Dim ColumnArray(1) As String
        ColumnArray(0) = "DataPoint"
        ColumnArray(1) = "Ch 1"
        Dim LabelCount, DisplayColCount As Integer
        ' Twenty-four slots cover the largest case, 12 channels each with a process and an ambient
        ' series, so seriescolumnindex never passes 23.
        Dim ncDS(23) As NDataSeriesCollection

        Dim rowValue As Date
        Dim row, i As Integer
        Dim seriescolumnindex As Integer
        MaxChartXLabels = 5
        ' With MaxDataPoints = 1000 and 5 labels, this gives 200 data points between labels and
        ' ticks; a file of a few rows gives at least 1.
        DataPointsBetweenXTicks = Math.Max(1, CInt(MaxDataPoints / MaxChartXLabels))
        ' Caps the bottom axis at six custom labels; with 200 points between labels that covers
        ' rows 0 through 1000.
        DisplayColCount = 6
        ' AutoLabels is off so only the labels added in the row loop appear. Labels and major
        ' ticks share one spacing, with nine minor ticks between majors.
        With ncChart.Axis(StandardAxis.Bottom).DimensionScale
            .AutoLabels = False
            .NumberOfDataPointsBetweenLabels = DataPointsBetweenXTicks
            .NumberOfDataPointsBetweenTicks = DataPointsBetweenXTicks
            .DisplayDataPointsBetweenTicks = False
            .MinorTickCount = 9
        End With

        Cursor = Cursors.WaitCursor
        ' Both conditions are needed to bail out: with controls loaded even an empty table goes
        ' on, and its missing first row is then caught at the ChartXStartTime read.
        If tblData.Rows.Count < 2 And Not ControlsLoaded Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' The chart is cleared only after the row check passes, so an early exit leaves the
        ' current series as they are.
        ClearChart()

        Try
            ' Row 0's date (column 1) and time (column 2) are joined between '#' marks. A table
            ' with no rows throws here and lands in the catch.
            ChartXStartTime = "#" + tblData.Rows(0).Item(1) + " " + tblData.Rows(0).Item(2) + "#"
        Catch ex As Exception
            MsgBox("Error reading from data log table:  Invalid date format.", MsgBoxStyle.Exclamation)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        seriescolumnindex = 0
        ' Channels 0 to 11 are walked in order. Disabled ones take no slot, so later channels
        ' shift down to fill the gaps.
        For i = 0 To 11
            If ChartDS(i).Enabled Then
                ncDS(seriescolumnindex) = New NDataSeriesCollection()
                ncLine(seriescolumnindex) = ncChart.Series.Add(SeriesType.Line)
                ncLine(seriescolumnindex).ClearDataPoints()
                ncLine(seriescolumnindex).Visible = ChartDS(i).Visible
                With ncLine(seriescolumnindex)
                    ' The name is one-based with a -P suffix while the ControlNo tag stays
                    ' zero-based: channel i = 2 is named "3-P" and tagged "2".
                    .Name = Format(i + 1, "") & "-P"
                    .MultiLineMode = MultiLineMode.Series
                    .DataLabelStyle.Visible = False
                    .Values.ValueFormatter = New NNumericValueFormatter("0.0")
                    .BorderStyle.Width = New NLength(2, NGraphicsUnit.Pixel)
                    .BorderStyle.Color = Color.FromArgb(ChartDS(i).ProcColor)
                    .FillStyle = New NColorFillStyle(Color.FromArgb(ChartDS(i).ProcColor))
                    .InteractivityStyle.Cursor.Type = CursorType.Default
                    .Id = seriescolumnindex
                    ' The axis tag and DisplayOnAxis are set together so the stored tag matches
                    ' the axis the series is drawn against.
                    If ChartDS(i).PlotProcLeftAxis Then
                        .Tags.Add(AttributeTag.Axis, "Left")
                        .DisplayOnAxis(StandardAxis.Left, True)
                        .DisplayOnAxis(StandardAxis.Right, False)
                    Else
                        .Tags.Add(AttributeTag.Axis, "Right")
                        .DisplayOnAxis(StandardAxis.Left, False)
                        .DisplayOnAxis(StandardAxis.Right, True)
                    End If
                    .Tags.Add(AttributeTag.ProcAmb, "Process")
                    .Tags.Add(AttributeTag.ControlNo, i.ToString)

                End With
                ' Binding the series' X and Y value lists to the collection lets FillFromDataTable
                ' write the first named column into X and the second into Y.
                ncDS(seriescolumnindex).Add(ncLine(seriescolumnindex).XValues, DataSeriesMask.XValues)  'LineX
                ncDS(seriescolumnindex).Add(ncLine(seriescolumnindex).Values, DataSeriesMask.YValues)  'LineY
                Try
                    ' Columns 0 to 2 precede the channel data, so slot n reads column n + 3. With
                    ' channels 1 and 2 enabled and both carrying ambient, slots 0 to 3 read
                    ' columns 3 to 6 as 1-P, 1-A, 2-P, 2-A. If the enabled series outnumber the
                    ' table's data columns, the lookup throws and the user is told to match the
                    ' setup.
                    ColumnArray(1) = tblData.Columns(seriescolumnindex + 3).ToString
                Catch ex As IndexOutOfRangeException
                    MsgBox("Error mapping .csv to chart. Enable/disable channels in chart setup (Start button) to match channels in .csv.", MsgBoxStyle.Exclamation)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ncDS(seriescolumnindex).FillFromDataTable(tblData, ColumnArray)
                ncLine(seriescolumnindex).Visible = ChartDS(i).Visible
                seriescolumnindex = seriescolumnindex + 1

                ' The ambient series takes the very next slot and column, ahead of the next
                ' channel's process series.
                If ChartDS(i).IncludeAmbient Then
                    ncDS(seriescolumnindex) = New NDataSeriesCollection()
                    ncLine(seriescolumnindex) = ncChart.Series.Add(SeriesType.Line)
                    ncLine(seriescolumnindex).ClearDataPoints()
                    ncLine(seriescolumnindex).Visible = ChartDS(i).Visible
                    With ncLine(seriescolumnindex)
                        .Name = Format(i + 1, "") & "-A"
                        .MultiLineMode = MultiLineMode.Series
                        .DataLabelStyle.Visible = False
                        .Values.ValueFormatter = New NNumericValueFormatter("0.0")
                        .BorderStyle.Width = New NLength(2, NGraphicsUnit.Pixel)
                        .BorderStyle.Color = Color.FromArgb(ChartDS(i).AmbColor)
                        .FillStyle = New NColorFillStyle(Color.FromArgb(ChartDS(i).AmbColor))
                        .InteractivityStyle.Cursor.Type = CursorType.Default
                        .Id = seriescolumnindex
                        If ChartDS(i).PlotAmbLeftAxis Then
                            .Tags.Add(AttributeTag.Axis, "Left")
                            .DisplayOnAxis(StandardAxis.Left, True)
                            .DisplayOnAxis(StandardAxis.Right, False)
                        Else
                            .Tags.Add(AttributeTag.Axis, "Right")
                            .DisplayOnAxis(StandardAxis.Left, False)
                            .DisplayOnAxis(StandardAxis.Right, True)
                        End If
                        .Tags.Add(AttributeTag.ProcAmb, "Ambient")
                        .Tags.Add(AttributeTag.ControlNo, i.ToString)
                    End With
                    ncDS(seriescolumnindex).Add(ncLine(seriescolumnindex).XValues, DataSeriesMask.XValues)  'LineX
                    ncDS(seriescolumnindex).Add(ncLine(seriescolumnindex).Values, DataSeriesMask.YValues)  'LineY
                    Try
                        ColumnArray(1) = tblData.Columns(seriescolumnindex + 3).ToString
                    Catch ex As IndexOutOfRangeException
                        MsgBox("Error mapping .csv to chart. Enable/disable channels in chart setup (Start button) to match channels in .csv.", MsgBoxStyle.Exclamation)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ncDS(seriescolumnindex).FillFromDataTable(tblData, ColumnArray)
                    ncLine(seriescolumnindex).Visible = ChartDS(i).Visible
                    seriescolumnindex = seriescolumnindex + 1

                End If
            End If
        Next

        XLabelDPCount = 0

        'Process each data point in the data table.
        For row = 0 To TotalDPCount - 1
            'Counting through data rows, not points

            If row = 0 Then
                XLabelDPCount = 0
            Else
                ' With 200 points per label, labels fall on rows 0, 200, 400 and so on, as the axis
                ' places them.
                XLabelDPCount = row Mod DataPointsBetweenXTicks
            End If
            ' Read fresh on each row, since a label added below raises the count.
            LabelCount = ncChart.Axis(StandardAxis.Bottom).Labels.Count



            ' A label is added only on rows at the label interval and only until six exist. With
            ' 200 points per label, rows 0, 200, up to 1000 are labelled and later rows add none.
            If LabelCount < DisplayColCount AndAlso XLabelDPCount = 0 Then
                Try
                    rowValue = CDate("#" + tblData.Rows(row).Item(1) + " " + tblData.Rows(row).Item(2) + "#")
                Catch ex As Exception
                    MsgBox("Error reading from data log table:  Invalid date format.", MsgBoxStyle.Exclamation)
                    ' The cursor is restored before leaving, and the series already filled stay on
                    ' the chart.
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Each label shows the time above the date, in the current culture's formats.
                ncChart.Axis(StandardAxis.Bottom).Labels.Add(rowValue.ToLongTimeString & vbCrLf & rowValue.ToShortDateString)

            End If


        Next

        Cursor = Cursors.Default
        ' Repaints once, after all series and labels are in place.
        ncControl.Refresh()
    End Sub

#End Region


End Class
