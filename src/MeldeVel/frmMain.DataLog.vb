Imports Nevron.Chart
Imports Nevron.Dom
Imports Nevron.GraphicsCore

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Data Log Routines"

    Public Sub StartDataLog()

        Dim i As Integer
        Dim CAxisProcColumn() As DataColumn
        Dim CAxisAmbColumn() As DataColumn
        Dim tempPeColumn As DataColumn
        Dim tempDateColumn As DataColumn
        Dim tempTimeColumn As DataColumn

        'create the datatable to hold the data
        '------------------------------------
        ReDim CAxisProcColumn(12)
        ReDim CAxisAmbColumn(12)

        'Clear the previoud column header everytime a new datalog is started
        tblData.Columns.Clear()

        'datapoint records datapoint number,index starts from 0 and will skip when datapoint expands on another row
        tempPeColumn = New DataColumn

        tempPeColumn.ColumnName = "DataPoint"

        'logdate records the date when datapoint is recorded
        tempDateColumn = New DataColumn

        tempDateColumn.ColumnName = "LogDate"

        'logtime record the exact time for each datapoint
        tempTimeColumn = New DataColumn

        tempTimeColumn.ColumnName = "LogTime"

        tblData.Columns.Add(tempPeColumn)
        tblData.Columns.Add(tempDateColumn)
        tblData.Columns.Add(tempTimeColumn)

        'add each controller as a column for each record
        For i = 0 To 11

            'Save the logging units used for the process and ambiet values
            'for this control.
            tcc(i).SaveLoggingUnits()

            ' Units are saved for every controller, but only enabled ones get columns and series.
            If ChartDS(i).Enabled = True Then

                CAxisProcColumn(i) = New DataColumn
                CAxisAmbColumn(i) = New DataColumn

                With CAxisProcColumn(i)
                    .DataType = System.Type.GetType("System.String")
                    ' The column name carries the units saved above, so index 4 gives "5-P "
                    ' followed by that controller's process units.
                    .ColumnName = Format(i + 1, "") & "-P " & tcc(i).ProcUnits
                    .Caption = "Process"
                End With

                tblData.Columns.Add(CAxisProcColumn(i))

                If ChartDS(i).IncludeAmbient = True Then

                    With CAxisAmbColumn(i)
                        .ColumnName = Format(i + 1, "") & "-A " & tcc(i).AmbUnits
                        .Caption = "Ambient"
                    End With

                    tblData.Columns.Add(CAxisAmbColumn(i))

                End If
            End If
        Next i

        'disable the sort capability on each column
        Dim colTemp As DataGridViewColumn
        ' Controller columns reach the grid through its binding to tblData, so sorting is switched
        ' off again after they are added.
        For Each colTemp In DataGridView1.Columns
            colTemp.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        btnChartSS.Text = "Stop"
        btnLogSS.Text = "Stop"

        mtsStopDataLog.Enabled = True
        mtsStartDataLog.Enabled = False

        HeaderFileName = "Real Time Data"
        Text = "ZENTATOR Central - Northwind Devices [Untitled.csv]"

        ChangesMade = True
        BlinkLog = True
        lblStatusLog.Text = "Recording Data"
        tmrBlink.Enabled = True

        ' Every new log starts with an empty table, and the first row is added by AddTableData
        ' below.
        tblData.Rows.Clear()

        'Erase all the series in the DeltaV chart and repopulate based on controllers enabled
        ncChart.Series.Clear()
        LineIndex = -1

        'The ChartDS index is the index of the controller, the ncLine is an index in itself
        'The index of ncLine will remain the same independent of ChartDS index
        Dim iline As Integer
        Dim cindex As Integer

        ' iline counts only series actually created, so ncLine stays packed from 0 while cindex
        ' skips disabled controllers. With only indexes 1 and 4 enabled, both with ambient,
        ' ncLine(0) to ncLine(3) are 2-P, 2-A, 5-P and 5-A.
        iline = 0
        For cindex = 0 To 11

            If ChartDS(cindex).Enabled Then
                'added a new series for the analyzer process
                ncLine(iline) = DirectCast(ncChart.Series.Add(SeriesType.Line), NLineSeries)
                ncLine(iline).ClearDataPoints()
                ncLine(iline).Visible = ChartDS(cindex).Visible
                With ncLine(iline)
                    .DisplayOnAxis(StandardAxis.PrimaryY, ChartDS(cindex).PlotProcLeftAxis)
                    .DisplayOnAxis(StandardAxis.SecondaryY, Not ChartDS(cindex).PlotProcLeftAxis)
                    .Name = Format(cindex + 1, "") & "-P"
                    .MultiLineMode = MultiLineMode.Series
                    .DataLabelStyle.Visible = False
                    .Values.ValueFormatter = New NNumericValueFormatter("0.0")
                    .BorderStyle.Width = New NLength(2, NGraphicsUnit.Pixel)
                    .BorderStyle.Color = Color.FromArgb(ChartDS(cindex).ProcColor)
                    .FillStyle = New NColorFillStyle(Color.FromArgb(ChartDS(cindex).ProcColor))
                    .InteractivityStyle.Cursor.Type = CursorType.Hand
                    ' assign an Id to the new series
                    .Id = iline
                    ' assign tags to the new series

                    If ChartDS(cindex).PlotProcLeftAxis Then
                        .Tags.Add(AttributeTag.Axis, "Left")
                    Else
                        .Tags.Add(AttributeTag.Axis, "Right")
                    End If

                    .Tags.Add(AttributeTag.ProcAmb, "Process")
                    .Tags.Add(AttributeTag.ControlNo, cindex.ToString)
                    .Tags.Add(AttributeTag.Units, tcc(cindex).ProcUnits)

                End With

                iline = iline + 1

                'if ambient is included add a series
                If ChartDS(cindex).IncludeAmbient Then

                    'added a new series for the analyzer ambient
                    ncLine(iline) = DirectCast(ncChart.Series.Add(SeriesType.Line), NLineSeries)
                    ncLine(iline).ClearDataPoints()
                    ncLine(iline).Visible = ChartDS(cindex).Visible


                    With ncLine(iline)
                        .DisplayOnAxis(StandardAxis.PrimaryY, ChartDS(cindex).PlotAmbLeftAxis)
                        .DisplayOnAxis(StandardAxis.SecondaryY, Not ChartDS(cindex).PlotAmbLeftAxis)
                        .Name = Format(cindex + 1, "") & "-A"
                        .MultiLineMode = MultiLineMode.Series
                        .DataLabelStyle.Visible = False
                        .Values.ValueFormatter = New NNumericValueFormatter("0.0")
                        .BorderStyle.Width = New NLength(2, NGraphicsUnit.Pixel)
                        .BorderStyle.Color = Color.FromArgb(ChartDS(cindex).AmbColor)
                        .FillStyle = New NColorFillStyle(Color.FromArgb(ChartDS(cindex).AmbColor))
                        .InteractivityStyle.Cursor.Type = CursorType.Hand
                        ' assign an Id to the new series
                        .Id = iline
                        ' assign tags to the new series

                        If ChartDS(cindex).PlotAmbLeftAxis Then
                            .Tags.Add(AttributeTag.Axis, "Left")
                        Else
                            .Tags.Add(AttributeTag.Axis, "Right")
                        End If

                        .Tags.Add(AttributeTag.ProcAmb, "Ambient")
                        .Tags.Add(AttributeTag.ControlNo, cindex.ToString)
                        .Tags.Add(AttributeTag.Units, tcc(cindex).AmbUnits)
                    End With

                    iline = iline + 1

                End If

            End If ' If ChartDS(cindex).Enabled..

        Next ' cindex

        'Update the custom legends frame
        UpdateLegends()


        'Establish the number of labels for the X axis
        'Base the number of labels to the number of datapoints collected
        ncChart.Axis(StandardAxis.PrimaryX).Labels.Clear()
        ' Counters restart so the first row added below is DataPoint 0, stamped with this start
        ' time.
        XLabelDPCount = 0
        TotalDPCount = 0
        DataDateTime = Now()
        MaxChartXLabels = 5
        ' Spreads the five labels across the window, so 100 points give a label every 20 points.
        DataPointsBetweenXTicks = MaxDataPoints / MaxChartXLabels
        With ncChart.Axis(StandardAxis.PrimaryX).DimensionScale
            .AutoLabels = False
            .NumberOfDataPointsBetweenLabels = DataPointsBetweenXTicks
            .NumberOfDataPointsBetweenTicks = DataPointsBetweenXTicks
            .DisplayDataPointsBetweenTicks = False
            .MinorTickCount = 9

        End With

        'updates the data series tag data
        AddChartData()

        'updates the datatable with labels and values
        AddTableData()

        ' interval set to milliseconds, logintervaltimer value will be filled with user defined logging interval
        tmrRTChart.Interval = LogInterval * 1000

        'starts the timer for read/write settings to the analyzers
        tmrRTChart.Enabled = True

        'This Refresh is what causes the new series (analyzers) to be displayed
        ncControl.Refresh()
        ChangesMade = True
        UpdateLegends()

    End Sub

    Public Sub UpdateLegends()

        Dim tempControlIndex As Integer

        txtCLegend.Clear()
        txtLogLegend.Clear()


        ' Only ncLine entries below the series count are read, so entries left from an earlier,
        ' larger log are ignored.
        For i As Integer = 0 To ncChart.Series.Count - 1
            ' Tags are read back by their AttributeTag numbers: axis, process or ambient,
            ' controller number, units. ControlNo is the controller index as text.
            tempControlIndex = Val(ncLine(i).Tags.Item(AttributeTag.ControlNo))
            txtLogLegend.Text = txtLogLegend.Text & ncLine(i).Name & " = " & _
                               tcc(tempControlIndex).Description & _
                               "  " & ncLine(i).Tags.Item(AttributeTag.ProcAmb) & "  " & ncLine(i).Tags.Item(AttributeTag.Units) & _
                               vbCrLf
            ' The log legend lists every series, while the chart legend lists only the visible
            ' ones.
            If ncLine(i).Visible Then
                tempControlIndex = Val(ncLine(i).Tags.Item(AttributeTag.ControlNo))
                txtCLegend.Text = txtCLegend.Text & ncLine(i).Name & " = " & _
                               tcc(tempControlIndex).Description & _
                               "  " & ncLine(i).Tags.Item(AttributeTag.ProcAmb) & "  " & ncLine(i).Tags.Item(AttributeTag.Units) & _
                               vbCrLf
            End If
        Next i


    End Sub

    Public Sub StopDataLog()

        ' The table, series and legends are left as they are, so the logged data stays available
        ' for saving.
        btnChartSS.Text = "Start"
        btnLogSS.Text = "Start"

        Text = "ZENTATOR Central - Northwind Devices [Untitled.csv]"

        mtsStopDataLog.Enabled = False
        mtsStartDataLog.Enabled = True

        'stop the chart timer cycle
        tmrRTChart.Enabled = False
        BlinkLog = False
        lblStatusLog.Text = ""

    End Sub

    ''' <summary>
    ''' NoDataPoints stays True until AddTableData or a file load adds rows.
    ''' </summary>
    Private Sub SetupDataGridView()

        Dim tempPeColumn As DataColumn
        Dim tempDateColumn As DataColumn
        Dim tempTimeColumn As DataColumn
        Dim columnCounter As Integer

        'set the NOdatapoints to true
        NoDataPoints = True


        'datapoint records datapoint number,index starts from 0 and will skip when datapoint expands on another row
        tempPeColumn = New System.Data.DataColumn

        With tempPeColumn
            .DataType = System.Type.GetType("System.String")
            .ColumnName = "DataPoint"
            .Caption = "Data Point"
        End With

        'logdate records the date when datapoint is recorded
        tempDateColumn = New System.Data.DataColumn

        With tempDateColumn
            .DataType = System.Type.GetType("System.String")
            .ColumnName = "LogDate"
            .Caption = "Date"
        End With

        'logtime record the exact time for each datapoint
        tempTimeColumn = New System.Data.DataColumn

        With tempTimeColumn
            .DataType = System.Type.GetType("System.String")
            .ColumnName = "LogTime"
            .Caption = "Time"
        End With

        'add each controller as a column for each record
        tblData.Columns.Add(tempPeColumn)
        tblData.Columns.Add(tempDateColumn)
        tblData.Columns.Add(tempTimeColumn)

        With DataGridView1

            .DataSource = tblData

            For columnCounter = 0 To .Columns.Count - 1

                'disable the sort capability on each column
                .Columns(columnCounter).SortMode = DataGridViewColumnSortMode.NotSortable

                Select Case columnCounter
                    Case 0
                        .Columns(columnCounter).Width = 73
                    Case 1
                        .Columns(columnCounter).Width = 73

                    Case 2
                        .Columns(columnCounter).Width = 75

                    Case Is > 2
                        .Columns(columnCounter).Width = 60

                End Select
            Next columnCounter

        End With

    End Sub
    Private Sub AddTableData()

        Dim tblRowData As System.Data.DataRow = tblData.NewRow
        Dim tempProcessValue As Double
        Dim tempAmbientValue As Double
        Dim tempDPlaces As String
        Dim columnindex As Integer
        Dim cindex As Integer


        tempDPlaces = ""

        'adds the datapoint sequence to every controller
        tblRowData.Item(0) = TotalDPCount
        tblRowData.Item(1) = String.Format("{0:d}", DataDateTime)
        tblRowData.Item(2) = String.Format("{0:T}", DataDateTime)
        ' columnindex advances only for columns that StartDataLog created, so the Enabled and
        ' IncludeAmbient flags must not change between starting the log and adding rows.
        columnindex = 3 '3 is the start of controller data


        For cindex = 0 To 11

            If ChartDS(cindex).Enabled = True Then
                ' get the process value
                tempProcessValue = tcc(cindex).LoggingProcessValue
                ' Process precision comes from the controller: DPlaces 2 builds "{0:f2}", and
                ' 23.456 is stored as "23.46". Ambient always gets one decimal.
                tempDPlaces = "{0:f" & tcc(cindex).DPlaces.ToString & "}"
                tblRowData.Item(columnindex) = String.Format(tempDPlaces, tempProcessValue)
                columnindex = columnindex + 1

                ' get the ambient value
                tempAmbientValue = tcc(cindex).LoggingAmbientValue
                If ChartDS(cindex).IncludeAmbient Then
                    tblRowData.Item(columnindex) = String.Format("{0:f1}", tempAmbientValue)
                    columnindex = columnindex + 1
                End If
            End If

        Next cindex

        'if datapoint is more than permitted datapoints set by user, delete first datapoints and decrements by 1
        If tblData.Rows.Count > MaxDataPoints Then

            tblData.Rows.RemoveAt(0)

            Dim rowCounter As Integer

            For rowCounter = 0 To (tblData.Rows.Count - 1)
                tblData.Rows(rowCounter).Item(0) = rowCounter
            Next rowCounter

        End If

        'adds new table data to the table
        tblData.Rows.Add(tblRowData)

        'visualize the last datapoints
        If chkAutoScroll.Checked Then DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count() - 1

        NoDataPoints = False

    End Sub

#End Region

#Region "Misc"

    Private Sub AutoFitCols()
        ' 28 slots cover the widest table: 3 fixed columns plus 12 controllers times 2, which is
        ' 27 columns.
        Dim varWidth(27) As Integer
        Dim i As Integer

        For i = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            varWidth(i) = DataGridView1.Columns(i).Width
        Next i

        DataGridView1.Refresh()

        ' The auto-sized widths are kept but the mode is set back to None, so rows added later do
        ' not resize the columns.
        For i = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(i).Width = varWidth(i)
        Next i

    End Sub

    Private Sub DataTable2CSV(ByVal filename As String, ByVal SepChar As String)
        ' Ok, so this is how we are saving the data...
        '  1)  we are going to create the file MyFile
        '  2)  we are going to open it in writing mode using StreamWriter
        '  3)  in a loop, we are going to save each row of data in the datatable
        '  4)  we are going to close the file
        Dim ts As System.IO.StreamWriter
        Dim str As String
        Dim iline As Integer
        Dim cindex As Integer
        Dim drSv As System.Data.DataRow
        Dim dcSv As System.Data.DataColumn

        ' Error trapping covers only opening the file. On failure the message is shown and nothing
        ' is written, and later write errors are not trapped.
        On Error Resume Next

        ' First create and open the file
        ts = New System.IO.StreamWriter(filename)

        ' check for error
        If Err.Number <> 0 Then
            MsgBox(Err.Description)
            On Error GoTo 0
        Else
            On Error GoTo 0

            ' In this loop we are going to cycle thru each row in the datatable
            ' and write (delimited with SepChar separating entries) the data
            ' in that row of the datatable as a new line in the file.

            'write the legend data (Name = Controller Description)
            ts.WriteLine("Legend:" & vbCrLf)


            For iline = 0 To ncChart.Series.Count - 1
                cindex = Val(ncLine(iline).Tags.Item(AttributeTag.ControlNo))
                ' Series iline is paired with data column iline + 3, so chart series and
                ' controller columns must be created in the same order. After a reload the
                ' captions equal the column names, because only StartDataLog sets "Process" or
                ' "Ambient".
                ts.WriteLine(ncLine(iline).Name & " =" & SepChar & tcc(cindex).Description & " " & tblData.Columns(iline + 3).Caption)
            Next iline

            'Write the sampling interval..
            ts.WriteLine(vbCrLf)
            ' The layout is legend, blank line, Interval line, header, rows, dashed line.
            ' CSV2DataTable needs the Interval line before the header.
            ts.WriteLine("Interval:" & SepChar & LogInterval.ToString & SepChar & "Seconds")

            str = ""

            'Write the column headers from the datatable
            Dim sb As New System.Text.StringBuilder()

            ' The first header field is "DataPoint", which is the marker CSV2DataTable searches
            ' for.
            For Each dcSv In tblData.Columns()

                sb.Append(str).Append(dcSv.ColumnName)
                str = SepChar
            Next

            ts.WriteLine(sb.ToString())

            'Write the data from the datatable
            For Each drSv In tblData.Rows()
                str = ""
                sb = New System.Text.StringBuilder()
                For Each dcSv In tblData.Columns()
                    sb.Append(str).Append(drSv(dcSv.ColumnName))
                    str = SepChar
                Next
                ts.WriteLine(sb.ToString())
            Next

            'NOW add another line to the file to signal that we have
            'ended the data
            ts.WriteLine("---------------------------------------------------------------------------------")
            ts.WriteLine("")

            ts.Close()

        End If

    End Sub

    ' For reading back up what we wrote in the routine above.
    ' FileName -- Name of the DataPoint file.
    ' SepChar -- Separator charcter for reading lines..
    Private Sub CSV2DataTable(ByVal FileName As String, ByVal SepChar As String)

        Dim xrow() As String
        Dim fAbort As Boolean
        Dim iBeat As Integer

        'deletes previous rows/columns from the table
        tblData.Rows.Clear()
        ' The table is emptied before the file is checked, so a rejected file leaves it empty or
        ' partly filled.
        tblData.Columns.Clear()

        fAbort = False
        iBeat = 0

        'reads a csv file and populates table columns and rows
        ' In this routine we will do the opposite of what was done
        ' in the above routine.  We are going to open up MyFile and
        ' make sure we can even find it and want to read from it.
        Using reader As New Microsoft.VisualBasic.FileIO.TextFieldParser(FileName)

            reader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            reader.Delimiters = New String() {SepChar}

            ' We now do a comparison to solve the riddle of the first line.

            Do While reader.EndOfData = False  'Keep reading until we got to the end of it.

                ' TextFieldParser skips blank lines, so the empty lines written after the legend
                ' never reach this loop.
                xrow = reader.ReadFields() 'Ask reader to return to us the array of
                ' strings of everything until the next EOL.

                If xrow(0).Contains("Interval") Then
                    ' Fetch the interval
                    LogInterval = xrow(1)
                    iBeat = iBeat + 1 'Count there was an interval
                End If

                'Is the word in the first field DataPoint?
                If (xrow(0).Contains("DataPoint")) Then
                    For columnCounter As Integer = 0 To (xrow.Length - 1)
                        ' Columns are added by name only, so each caption equals its name. A later
                        ' save repeats that name in the legend text.
                        tblData.Columns.Add(xrow(columnCounter))
                    Next
                    ' The scan stops at the header line, so the Interval line has to come before
                    ' it for iBeat to reach 2. A missing Interval line or a second one leaves
                    ' iBeat off 2, and the file is rejected.
                    iBeat = iBeat + 1 'Ok we have a match and a possible acceptable file
                    Exit Do 'Get out of this loop.
                End If

            Loop

            ' Check that IBeat is at 2. If not then even if we found the header it was not
            ' all there.

            If iBeat <> 2 Then
                fAbort = True
            End If

            ' Ok so far so good we have a file formatted like a datatable file...
            '  Next line we should have is "blank"...
            '  Then we should expect maybe 1 to x numbers of rows that belong
            '    with the columns...
            '  Then we should see a line of "####------####"

            If fAbort = False Then

                TotalDPCount = 0 ' reset the Point Name counter to 0

                Do While reader.EndOfData = False 'Keep reading until we got to the end of it.

                    xrow = reader.ReadFields() 'Ask reader to return to us the array of
                    ' strings of everything until the next EOL.

                    If IsNumeric(xrow(0)) Then

                        ' Only lines whose first field is numeric are data rows. The legend lines
                        ' and the dashed end line fail this test.
                        TotalDPCount = TotalDPCount + 1 'If we have a number then count it up.
                        ' Next write out the line..
                        Try
                            ' ItemArray throws when a line has more fields than the header has
                            ' columns. The load is then aborted, and rows added before it stay in
                            ' the table.
                            tblData.Rows.Add().ItemArray = xrow
                        Catch ex As Exception
                            ' If the attempted add fails then we will
                            fAbort = True
                            Exit Do
                        End Try
                    End If


                    ' The dashed line written by DataTable2CSV ends the data, and anything after
                    ' it is ignored.
                    If xrow(0).Contains("-----------") Then
                        Exit Do
                    End If

                Loop

            End If

            'Adjust the total datapoint Count so it will reflect  correct total number
            'of datapoints
            TotalDPCount = TotalDPCount - 1

        End Using

        If fAbort = True Then
            MsgBox("Invalid or incompatible file format.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        NoDataPoints = False

        DataGridView1.DataSource = tblData
        ' TotalDPCount was reduced by one after counting, so a file with 50 data rows gives 49,
        ' the last zero-based DataPoint. That value becomes the row window for further logging.
        MaxDataPoints = TotalDPCount


        'updates the chart based on the imported data
        DataTable2Chart()

        'updates the custom legends frame
        ' Note:  This legend is the one that appears to the
        ' right of the delta v graph
        '------------------------------------------------------
        UpdateLegends()

    End Sub
#End Region

End Class
