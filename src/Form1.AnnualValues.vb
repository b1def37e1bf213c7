' Three menu handlers turn the dated series in DataGridView1 (date in column 0, value in column 1)
' into one row per year in DataGridView2. That row holds the year's lowest value, its highest
' value, or its lowest N-day moving average together with that window's dates and daily extremes.
' DataGridView3 is a scratch grid that each handler fills and then clears again. Each handler
' rebuilds Chart1 with three series in a fixed order, plots the yearly results, and runs the
' chart's Forecasting formula to fill a forecast line and its error band. The caption and cursor
' show progress while a handler runs, and each handler ends by clicking the result-table menu
' item.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' ======================== Annual Minimum Values ============================================= ;

    Private Sub AnualMinimumValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualMinimumValueToolStripMenuItem.Click
        ' With On Error Resume Next a failing statement is skipped and the handler carries on, so
        ' a bad cell leaves the variable it was meant to set at its previous value instead of
        ' stopping the run.
        On Error Resume Next

        Dim i As Integer ' row pointer ;
        Dim i2 As Integer  ' year pointer ;

        Dim k As Integer  ' current row ;
        Dim row_date As DateTime

        Dim year_first As Integer
        Dim year_length As Integer

        ' The caption is saved here and put back once the result table is built.
        Dim h_Caption As String = Me.Text
        Me.Text = "AMn 2.1 - Processing..."
        Cursor = Cursors.WaitCursor

        Dim min_val As Decimal
        Dim temp As Decimal
        Dim year_start As DateTime

        Dim forecast_params As String

        year_length = 1

        ' The first data row's date seeds the year counter, and its year counts as the first year.
        year_start = DataGridView1.Rows(0).Cells(0).Value

        ' The year count reads every row and counts only increases. Dates must be sorted
        ' ascending. A daily series from 1990-01-01 to 1992-12-31 gives 3.
        For k = 0 To DataGridView1.Rows.Count - 2

            row_date = DataGridView1.Rows(k).Cells(0).Value
            If year_start.Year < row_date.Year Then
                year_length = year_length + 1
                year_start = row_date
            End If

        Next

        ' ====== create result table for annual minimum values =======

        DataGridView2.Columns.Clear()
        ' Both columns share the name "X"; every cell in this file is read by index, so the names
        ' are never looked up.
        DataGridView2.Columns.Add("X", "Year")
        DataGridView2.Columns.Add("X", "Min Value")

        ' Each pass handles one calendar year counted on from the first row's year: with a first
        ' year of 1990, pass i2 = 2 collects 1992.
        For i2 = 0 To year_length - 1

            DataGridView3.Rows.Clear()

            year_start = DataGridView1.Rows(0).Cells(0).Value
            year_first = year_start.Year
            year_first = year_first + i2

            For k = 0 To DataGridView1.Rows.Count - 2

                row_date = DataGridView1.Rows(k).Cells(0).Value
                If row_date.Year = year_first Then
                    DataGridView3.Rows.Add()
                    ' After Rows.Add the index Count - 2 addresses the row just added, because the
                    ' last row is taken to be the grid's blank new row.
                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(k).Cells(0).Value
                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(k).Cells(1).Value
                End If

            Next

            ' The first copied value seeds the minimum and the scan goes on from row 1: values 5,
            ' 3, 7 give 3.
            min_val = DataGridView3.Rows(0).Cells(1).Value

            For k = 1 To DataGridView3.Rows.Count - 2
                temp = DataGridView3.Rows(k).Cells(1).Value
                If temp < min_val Then
                    min_val = temp
                End If
            Next

            ' The year written to the result comes from the first copied row's date, not from
            ' year_first.
            year_start = DataGridView3.Rows(0).Cells(0).Value

            DataGridView2.Rows.Add()
            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = year_start.Year
            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = min_val


        Next

        DataGridView3.Rows.Clear()

        ' ================= MAKE CHART ====================================================


        Me.Text = h_Caption
        Chart1.Visible = True
        ' Series are re-added in this order so index 0 is the error band, 1 the forecast and 2 the
        ' observed values; the formula below fills the first two by name.
        Chart1.Series.Clear()

        Chart1.Series.Add("Error Bounds")
        ' SplineRange draws a band between two Y values per point, which the forecast's upper and
        ' lower bounds supply.
        Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
        Chart1.Series(0).Color = Color.DodgerBlue
        Chart1.Series(0).BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Percent50
        Chart1.Series(0).ToolTip = "Upper Y:        #VALY0\nLower Y:        #VALY2\nSeries:        #SERIESNAME"
        Chart1.ChartAreas(0).AxisY.Title = "Q (discharge)"
        Chart1.ChartAreas(0).AxisX.Title = "Year"

        Chart1.Series.Add("Forecast")
        Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(1).Color = Color.Red
        Chart1.Series(1).BorderWidth = 2
        Chart1.Series(1).ToolTip = "Y:         #VAL\nSeries:   #SERIESNAME"


        Chart1.Series.Add("Annual Minimum Values")
        Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(2).Color = Color.Blue
        Chart1.Series(2).BorderWidth = 2
        Chart1.Series(2).MarkerColor = Color.DarkBlue
        Chart1.Series(2).MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond
        Chart1.Series(2).ToolTip = "Year: #AXISLABEL \nY: #VAL \nSeries: #SERIESNAME\n"

        For i = 0 To DataGridView2.Rows.Count - 1
            ' The loop reaches the blank new row. The > 0 test keeps it, and any zero or negative
            ' value, off the chart; each shown point goes in after the ones before it.
            If DataGridView2.Rows(i).Cells(1).Value * 1 > 0 Then
                Chart1.Series(2).Points.InsertXY(Chart1.Series(2).Points.Count, DataGridView2.Rows(i).Cells(0).Value.ToString, DataGridView2.Rows(i).Cells(1).Value.ToString)
            End If
        Next


        ' The parameters are regression type, periods ahead, and the approximate-error and
        ' forecast-error flags; "2" asks for a second-degree polynomial. Rows.Count - 1 leaves out
        ' the blank row, so 12 years give Math.Round(2.4) = 2 points ahead.
        forecast_params = "2," & Math.Round((DataGridView2.Rows.Count - 1) * 0.2) & ",true,false"

        ' The observed series' Y is the input; the outputs are the forecast's Y and the band's Y
        ' and Y2, which hold the upper and lower bounds.
        Chart1.DataManipulator.FinancialFormula(DataVisualization.Charting.FinancialFormula.Forecasting, forecast_params, "Annual Minimum Values:Y", "Forecast:Y,Error Bounds:Y,Error Bounds:Y2")


        Cursor = Cursors.Default
        ' Raising the result-table item's Click runs its handler only after the table and chart
        ' are complete.
        ResultTableToolStripMenuItem.PerformClick()

    End Sub


    ' ======================== Annual Maximum Values ============================================= ;

    Private Sub AnualMaximumValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualMaximumValueToolStripMenuItem.Click


        Dim i As Integer ' row pointer ;
        Dim i2 As Integer  ' year pointer ;

        Dim k As Integer  ' current row ;
        Dim row_date As DateTime

        Dim year_first As Integer
        Dim year_length As Integer

        Dim h_Caption As String = Me.Text
        Me.Text = "AMn 2.1 - Processing..."
        Cursor = Cursors.WaitCursor

        Dim max_val As Decimal
        Dim temp As Decimal
        Dim year_start As DateTime

        Dim forecast_params As String

        year_length = 1

        ' This handler has no On Error Resume Next, so any cell that fails to convert raises an
        ' exception out of the handler instead of being skipped.
        year_start = DataGridView1.Rows(0).Cells(0).Value

        ' Same year count as in the minimum handler, so dates must again be in ascending order.
        For k = 0 To DataGridView1.Rows.Count - 2

            row_date = DataGridView1.Rows(k).Cells(0).Value
            If year_start.Year < row_date.Year Then
                year_length = year_length + 1
                year_start = row_date
            End If

        Next

        ' ====== create result table for annual maximum values =======

        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("X", "Year")
        DataGridView2.Columns.Add("X", "Max Value")

        For i2 = 0 To year_length - 1

            DataGridView3.Rows.Clear()

            year_start = DataGridView1.Rows(0).Cells(0).Value
            year_first = year_start.Year
            year_first = year_first + i2

            For k = 0 To DataGridView1.Rows.Count - 2

                row_date = DataGridView1.Rows(k).Cells(0).Value
                If row_date.Year = year_first Then
                    DataGridView3.Rows.Add()
                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(k).Cells(0).Value
                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(k).Cells(1).Value
                End If

            Next

            ' This mirrors the minimum scan with a greater-than test: values 5, 3, 7 give 7.
            max_val = DataGridView3.Rows(0).Cells(1).Value

            For k = 1 To DataGridView3.Rows.Count - 2
                temp = DataGridView3.Rows(k).Cells(1).Value
                If temp > max_val Then
                    max_val = temp
                End If
            Next

            year_start = DataGridView3.Rows(0).Cells(0).Value

            DataGridView2.Rows.Add()
            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = year_start.Year
            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = max_val


        Next

        DataGridView3.Rows.Clear()

        ' ================= MAKE CHART ====================================================


        Me.Text = h_Caption
        Chart1.Visible = True
        Chart1.Series.Clear()

        Chart1.Series.Add("Error Bounds")
        Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
        Chart1.Series(0).Color = Color.DodgerBlue
        Chart1.Series(0).BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Percent50
        Chart1.Series(0).ToolTip = "Upper Y:        #VALY0\nLower Y:        #VALY2\nSeries:        #SERIESNAME"
        Chart1.ChartAreas(0).AxisY.Title = "Q (discharge)"
        Chart1.ChartAreas(0).AxisX.Title = "Year"

        Chart1.Series.Add("Forecast")
        Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(1).Color = Color.Red
        Chart1.Series(1).BorderWidth = 2
        Chart1.Series(1).ToolTip = "Y:         #VAL\nSeries:   #SERIESNAME"

        Chart1.Series.Add("Annual Maximum Values")
        Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(2).Color = Color.Blue
        Chart1.Series(2).BorderWidth = 2
        Chart1.Series(2).MarkerColor = Color.DarkBlue
        Chart1.Series(2).MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond
        Chart1.Series(2).ToolTip = "Year: #AXISLABEL \nY: #VAL \nSeries: #SERIESNAME\n"

        For i = 0 To DataGridView2.Rows.Count - 1
            ' Only positive maxima reach the chart, using the same filter as the minimum chart.
            If DataGridView2.Rows(i).Cells(1).Value * 1 > 0 Then
                Chart1.Series(2).Points.InsertXY(Chart1.Series(2).Points.Count, DataGridView2.Rows(i).Cells(0).Value.ToString, DataGridView2.Rows(i).Cells(1).Value.ToString)
            End If
        Next

        forecast_params = "2," & Math.Round((DataGridView2.Rows.Count - 1) * 0.2) & ",true,false"

        ' The source name must match the series name given when the observed series was added, or
        ' the formula finds no input.
        Chart1.DataManipulator.FinancialFormula(DataVisualization.Charting.FinancialFormula.Forecasting, forecast_params, "Annual Maximum Values:Y", "Forecast:Y,Error Bounds:Y,Error Bounds:Y2")


        Cursor = Cursors.Default
        ResultTableToolStripMenuItem.PerformClick()

    End Sub

    ' ======================== Annual Minimum N-day Values ============================================= ;

    Private Sub AnualMinimumNdayValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualMinimumNdayValueToolStripMenuItem.Click
        On Error Resume Next

        Dim i As Integer ' row pointer ;
        Dim start_date As DateTime
        Dim nday_val As Decimal
        Dim kk As Integer

        Dim n_count As Integer
        Dim decimal_places As Integer
        Dim n_min_value As Decimal
        Dim n_min_row As Integer, n_day_min As Decimal
        Dim n_day_max As Decimal
        Dim nyear_last As Integer
        Dim s_row As Integer
        Dim forecast_params As String
        Dim h_Caption As String
        Dim k As Integer

        ' An empty or non-numeric answer fails the Integer conversion, and On Error Resume Next
        ' then leaves n_count at 0, so the check below rejects it along with 1 or less.
        n_count = InputBox("Insert the step.")

        If n_count < 2 Then
            MsgBox("Insert correct step value! (2 or higher)", MsgBoxStyle.Critical)
            Exit Sub
        End If


        h_Caption = Me.Text
        Me.Text = "AMn 2.1 - Processing..."
        Cursor = Cursors.WaitCursor

        ' The columns are year, lowest N-day average, first and last date of that window, and the
        ' lowest and highest daily value inside it.
        With DataGridView2
            .Columns.Clear()
            .Columns.Add("X", "Year")
            .Columns.Add("X", "AMn")
            .Columns.Add("X", "Date Start")
            .Columns.Add("X", "Date End")
            .Columns.Add("X", "Min")
            .Columns.Add("X", "Max")
        End With

        ' The number of rounding digits is read from the status bar label's text.
        decimal_places = ToolStripStatusLabel2.Text ' need to round

        DataGridView3.Rows.Clear()
        DataGridView3.Rows.Add(DataGridView1.Rows.Count - 1) ' = цифра которая выполняет проверку n-day values ;

        ' Row i, column 1 of the scratch grid gets the mean of the N values that start at data row
        ' i: with N = 3 and values 4, 5, 9 it is 6. Row indexes line up with DataGridView1.
        With DataGridView1
            For i = 0 To .Rows.Count - 2
                nday_val = 0
                For k = 0 To n_count - 1
                    nday_val = nday_val + .Rows(i + k).Cells(1).Value
                Next
                DataGridView3.Rows(i).Cells(1).Value = nday_val / n_count
            Next
        End With

        ' Tracking starts from the first window and the first row's year.
        n_min_value = DataGridView3.Rows(0).Cells(1).Value
        n_min_row = 0

        start_date = DataGridView1.Rows(0).Cells(0).Value
        nyear_last = start_date.Year

        ' Windows start up to the last start whose N-day window still ends on the last data row.
        ' For example, 100 data rows (Count 101) with N = 7 give a last start of 93, covering rows
        ' 93 to 99. The loop runs one pass further, to 94.
        For i = 0 To DataGridView1.Rows.Count - n_count
            start_date = DataGridView1.Rows(i).Cells(0).Value
            ' A change in the start year, or the pass after the last window, closes the year. Its
            ' lowest average, window dates and daily extremes are written before tracking restarts.
            If (start_date.Year > nyear_last Or i = DataGridView1.Rows.Count - n_count) And (nyear_last > 0) And (i > 0) Then
                With DataGridView2
                    .Rows.Add()
                    ' The year written is the one being closed, not the year of the window that
                    ' closed it.
                    .Rows(.Rows.Count - 2).Cells(0).Value = nyear_last
                    ' Math.Round on a Decimal sends halves to the even digit, so 12.345 at two
                    ' places gives 12.34.
                    .Rows(.Rows.Count - 2).Cells(1).Value = Math.Round(n_min_value, decimal_places)
                    .Rows(.Rows.Count - 2).Cells(2).Value = DataGridView1.Rows(n_min_row).Cells(0).Value
                    ' The window ends N - 1 rows after it starts: a minimum at row 40 with N = 7
                    ' gives the dates of rows 40 and 46.
                    .Rows(.Rows.Count - 2).Cells(3).Value = DataGridView1.Rows(n_min_row + n_count - 1).Cells(0).Value
                End With

                With DataGridView1
                    ' The daily values inside the chosen window are scanned again for their own
                    ' extremes; for 3, 1, 4 these are 1 and 4, while the average is about 2.67.
                    n_day_min = .Rows(n_min_row).Cells(1).Value
                    n_day_max = .Rows(n_min_row).Cells(1).Value
                    For kk = 1 To n_count - 1
                        If n_day_min > .Rows(n_min_row + kk).Cells(1).Value Then
                            n_day_min = .Rows(n_min_row + kk).Cells(1).Value
                        End If
                        If n_day_max < .Rows(n_min_row + kk).Cells(1).Value Then
                            n_day_max = .Rows(n_min_row + kk).Cells(1).Value
                        End If
                    Next
                End With

                DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(4).Value = n_day_min
                DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(5).Value = n_day_max

                ' The window that opened the new year becomes that year's first candidate.
                n_min_value = DataGridView3.Rows(i).Cells(1).Value
                n_min_row = i
                nyear_last = start_date.Year

            ElseIf n_min_value > DataGridView3.Rows(i).Cells(1).Value Then
                ' Only a strictly lower average replaces the candidate, so among equal averages
                ' the earliest window is kept.
                n_min_value = DataGridView3.Rows(i).Cells(1).Value
                n_min_row = i
            End If
        Next


        ' The moving averages are dropped once the yearly rows are written.
        DataGridView3.Rows.Clear()

        ' ================= MAKE CHART ====================================================


        Me.Text = h_Caption
        Chart1.Visible = True
        Chart1.Series.Clear()

        Chart1.Series.Add("Error Bounds")
        Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
        Chart1.Series(0).Color = Color.DodgerBlue
        Chart1.Series(0).BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Percent50
        Chart1.Series(0).ToolTip = "Upper Y:        #VALY0\nLower Y:        #VALY2\nSeries:        #SERIESNAME"
        Chart1.ChartAreas(0).AxisY.Title = "Q (discharge)"
        Chart1.ChartAreas(0).AxisX.Title = "Year"

        Chart1.Series.Add("Forecast")
        Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(1).Color = Color.Red
        Chart1.Series(1).BorderWidth = 2
        Chart1.Series(1).ToolTip = "Y:         #VAL\nSeries:   #SERIESNAME"

        ' This name is the source the forecast formula reads below.
        Chart1.Series.Add("Annual Minimum N-day Values")
        Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(2).Color = Color.Blue
        Chart1.Series(2).BorderWidth = 2
        Chart1.Series(2).MarkerColor = Color.DarkBlue
        Chart1.Series(2).MarkerStyle = DataVisualization.Charting.MarkerStyle.Diamond
        Chart1.Series(2).ToolTip = "Year: #AXISLABEL \nY: #VAL \nSeries: #SERIESNAME\n"

        With DataGridView2
            For s_row = 0 To .Rows.Count - 1
                ' The filter and insertion work the same way as in the minimum chart.
                If .Rows(s_row).Cells(1).Value * 1 > 0 Then
                    Chart1.Series(2).Points.InsertXY(Chart1.Series(2).Points.Count, .Rows(s_row).Cells(0).Value.ToString, .Rows(s_row).Cells(1).Value.ToString)
                End If
            Next
        End With


        ' The forecast length rule is shared with the other handlers: 30 yearly rows give 6 points
        ' ahead.
        forecast_params = "2," & Math.Round((DataGridView2.Rows.Count - 1) * 0.2) & ",true,false"

        Chart1.DataManipulator.FinancialFormula(DataVisualization.Charting.FinancialFormula.Forecasting, forecast_params, "Annual Minimum N-day Values:Y", "Forecast:Y,Error Bounds:Y,Error Bounds:Y2")


        Cursor = Cursors.Default
        ' The result table is shown after the caption and cursor have been restored.
        ResultTableToolStripMenuItem.PerformClick()

    End Sub

End Class
