' Computes N-day moving means over the daily series in DataGridView1, with dates in column 0 and
' values in column 1. It reports either the highest window for each year or the single lowest or
' highest window overall. Each computation asks for N, fills the scratch grid DataGridView3 with
' one mean per start row, scans it, writes rows to DataGridView2, clears the scratch grid and
' switches to the result table. Only the per-year result is charted in Chart1 with a fitted
' forecast; the other two hide the chart. The save handler exports whatever DataGridView2 then
' holds, and the menu and toolbar handlers keep the chosen view's tab, check marks and graph-only
' buttons in step.
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds, for each calendar year, the N consecutive rows with the highest mean, lists them in
    ''' DataGridView2 and charts them with a trend forecast. Window means are computed once into
    ''' DataGridView3 and scanned in a single pass, grouped by the year of each window's first row.
    ''' </summary>
    Private Sub AnualMaximumNdayValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualMaximumNdayValueToolStripMenuItem.Click
        On Error Resume Next
        ' Cancel or non-numeric text makes the conversion fail; with On Error Resume Next the
        ' statement is skipped, step_input keeps 0 and the check below rejects it.
        Dim step_input As Integer = InputBox("Insert the step.")
        If step_input < 2 Then MsgBox("Insert correct step value! (2 or higher)", MsgBoxStyle.Critical) : Exit Sub
        Dim h_Caption As String = Me.Text
        Dim sum_temp, avg_temp, min_temp, max_temp As Decimal
        Dim year_temp As Date
        Dim rec_temp As Integer
        Dim run_year As Integer
        ' The caption and cursor show that work is in progress; h_Caption keeps the old caption so
        ' it can be put back afterward.
        Me.Text = "AMn 2.1 - Processing..."
        Me.Cursor = Cursors.WaitCursor
        ' Rebuilding the columns on every run discards any earlier result held in the grid.
        With Me.DataGridView2 'display datagridview

            .Columns.Clear()
            .Columns.Add("X", "Year")
            .Columns.Add("X", "AMn")
            .Columns.Add("X", "Date Start")
            .Columns.Add("X", "Date End")
            .Columns.Add("X", "Min")
            .Columns.Add("X", "Max")
        End With
        ' The rounding digits come from the status bar label's text and are applied only to the
        ' AMn column.
        Dim decimal_places As Integer = Me.ToolStripStatusLabel2.Text
        Me.DataGridView3.Rows.Clear()
        ' DataGridView3 is a scratch grid where column 1 of row k receives the mean of the window
        ' starting at input row k, with one row for every input row but the last.
        Me.DataGridView3.Rows.Add(Me.DataGridView1.Rows.Count - 1)
        With Me.DataGridView1
            For k = 0 To .Rows.Count - 2
                sum_temp = 0
                ' The mean covers rows k to k + step - 1; e.g. step 3 over values 4, 5 and 9 gives
                ' 18 / 3 = 6. Windows near the end reach past the data, so only the start rows the
                ' later loop visits matter.
                For i = 0 To step_input - 1
                    sum_temp = sum_temp + .Rows(k + i).Cells(1).Value
                Next
                Me.DataGridView3.Rows(k).Cells(1).Value = sum_temp / step_input
            Next
            ' Seeds the best window with the one starting at row 0, and the current year with that
            ' row's date, so the first year has a starting candidate.
            avg_temp = Me.DataGridView3.Rows(0).Cells(1).Value
            rec_temp = 0
            year_temp = Me.DataGridView1.Rows(0).Cells(0).Value
            run_year = year_temp.Year 'begin run year
            ' Only windows with step full days before the grid's trailing row are considered. For
            ' example, with Count 367 and step 7 the last start row is 359, and its window ends on
            ' row 365. The loop runs one pass further, to 360.
            For row_temp = 0 To Me.DataGridView1.Rows.Count - step_input
                year_temp = Me.DataGridView1.Rows(row_temp).Cells(0).Value 'find year
                ' A window belongs to the year of its first day, even if it runs into the next
                ' year. A year's row is written when the first window of a later year is reached,
                ' or on the pass after the last window, using the best window found up to that
                ' point.
                If (year_temp.Year > run_year Or row_temp = Me.DataGridView1.Rows.Count - step_input) And run_year > 0 And row_temp > 0 Then
                    With Me.DataGridView2
                        .Rows.Add()
                        ' Rows.Add appends above the grid's trailing new-entry row, so Count - 2
                        ' is the row just added only while that trailing row exists.
                        .Rows(.Rows.Count - 2).Cells(0).Value = run_year
                        .Rows(.Rows.Count - 2).Cells(1).Value = Math.Round(avg_temp, decimal_places)
                        ' The end date is the window's last row, rec_temp + step - 1; e.g. a best
                        ' start at row 40 with step 7 ends at row 46.
                        .Rows(.Rows.Count - 2).Cells(2).Value = Me.DataGridView1.Rows(rec_temp).Cells(0).Value
                        .Rows(.Rows.Count - 2).Cells(3).Value = Me.DataGridView1.Rows(rec_temp + step_input - 1).Cells(0).Value
                    End With

                    With Me.DataGridView1
                        ' Takes the min and max of the raw values inside the chosen window, seeded
                        ' with its first row, so the loop starts at offset 1.
                        min_temp = .Rows(rec_temp).Cells(1).Value
                        max_temp = .Rows(rec_temp).Cells(1).Value
                        For i = 1 To step_input - 1
                            If min_temp > .Rows(rec_temp + i).Cells(1).Value Then min_temp = .Rows(rec_temp + i).Cells(1).Value
                            If max_temp < .Rows(rec_temp + i).Cells(1).Value Then max_temp = .Rows(rec_temp + i).Cells(1).Value
                        Next
                    End With

                    With Me.DataGridView2
                        .Rows(.Rows.Count - 2).Cells(4).Value = min_temp
                        .Rows(.Rows.Count - 2).Cells(5).Value = max_temp
                    End With

                    ' The window at row_temp opens the next year, so it becomes that year's first
                    ' candidate before later windows compete with it.
                    avg_temp = Me.DataGridView3.Rows(row_temp).Cells(1).Value
                    rec_temp = row_temp
                    run_year = year_temp.Year
                ElseIf avg_temp < Me.DataGridView3.Rows(row_temp).Cells(1).Value Then
                    avg_temp = Me.DataGridView3.Rows(row_temp).Cells(1).Value
                    rec_temp = row_temp
                End If
            Next
        End With

        ' The scratch means are dropped once every year is written, and the caption is restored
        ' before charting.
        Me.DataGridView3.Rows.Clear()
        Me.Text = h_Caption

        With Me.Chart1
            ' Custom Properties
            .Visible = True
            ' Series order matters: index 0 takes the error band, 1 the forecast and 2 the yearly
            ' values, and the formula call below names them by these titles.
            .Series.Clear()
            .Series.Add("Error Bounds")
            .Series(0).ChartType = SeriesChartType.SplineRange
            .Series(0).Color = Color.DodgerBlue
            .Series(0).BackHatchStyle = ChartHatchStyle.Percent50
            .Series(0).ToolTip = "Upper Y:        #VALY0\nLower Y:        #VALY2\nSeries:        #SERIESNAME"
            .ChartAreas(0).AxisY.Title = "Q (discharge)"
            .ChartAreas(0).AxisX.Title = "Year"

            .Series.Add("Forecast")
            .Series(1).ChartType = SeriesChartType.Spline
            .Series(1).Color = Color.Red
            .Series(1).BorderWidth = 2
            .Series(1).ToolTip = "Y:         #VAL\nSeries:   #SERIESNAME"

            .Series.Add("Annual Maximum N-day Values")
            .Series(2).ChartType = SeriesChartType.Line
            .Series(2).Color = Color.Blue
            .Series(2).BorderWidth = 2
            .Series(2).MarkerColor = Color.DarkBlue
            .Series(2).MarkerStyle = MarkerStyle.Diamond
            .Series(2).ToolTip = "Year: #AXISLABEL \nY: #VAL \nSeries: #SERIESNAME\n"

        End With

        ' Add Data
        With Me.DataGridView2
            For i As Integer = 0 To .Rows.Count - 1
                ' Multiplying by 1 turns an empty cell into 0, so the trailing new-entry row and
                ' any year with a zero value are left off the chart.
                If .Rows(i).Cells(1).Value * 1 > 0 Then ' if no data, then don't add
                    ' Each point goes in after the ones before it with the year text as X, so the
                    ' chart order follows the table order.
                    Chart1.Series(2).Points.InsertXY(Chart1.Series(2).Points.Count, .Rows(i).Cells(0).Value.ToString, .Rows(i).Cells(1).Value.ToString)
                End If
            Next
        End With


        ' Selecting 20% for calculating forcast + optimistic + pessimistic
        Dim forecast_params As String = "2," & Math.Round((Me.DataGridView2.Rows.Count - 1) * 0.2) & ",true,false"

        ' The parameters ask for a second-degree polynomial regression, a forecast N points past
        ' the data, the approximation error band and no forecasting error. N is 20% of the result
        ' rows, rounded to even on a half: e.g. 26 rows (25 years plus the trailing row) give 25 ×
        ' 0.2 = 5. The forecast fills Forecast's Y, and the two bounds fill Error Bounds' Y and
        ' Y2.
        Chart1.DataManipulator.FinancialFormula(FinancialFormula.Forecasting, forecast_params, "Annual Maximum N-day Values:Y", "Forecast:Y,Error Bounds:Y,Error Bounds:Y2")
        Me.Cursor = Cursors.Default

        ' Switches to the result table tab by running the same handler the menu uses.
        Me.ResultTableToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Finds the single N-row window with the lowest mean over the whole input, not per year. It
    ''' writes one row with the window's dates, its rounded mean and the min and max raw values
    ''' inside it.
    ''' </summary>
    Private Sub TotalMinimumNdayValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalMinimumNdayValueToolStripMenuItem.Click
        On Error Resume Next
        Dim step_input As Integer = InputBox("Insert the step.")
        If step_input < 2 Then MsgBox("Insert correct step value! (2 or higher)", MsgBoxStyle.Critical) : Exit Sub
        Dim h_Caption As String = Me.Text
        Dim sum_temp, avg_temp, min_temp, max_temp As Decimal
        Dim rec_temp As Integer
        Me.Text = "AMn 2.1 - Processing..."
        Me.Cursor = Cursors.WaitCursor
        With Me.DataGridView2 'display datagridview

            .Columns.Clear()
            .Columns.Add("X", "Date Start")
            .Columns.Add("X", "Date End")
            .Columns.Add("X", "AMn")
            .Columns.Add("X", "Min")
            .Columns.Add("X", "Max")
        End With
        Dim decimal_places As Integer = Me.ToolStripStatusLabel2.Text
        Me.DataGridView3.Rows.Clear()
        Me.DataGridView3.Rows.Add(Me.DataGridView1.Rows.Count - 1)
        With Me.DataGridView1
            For k = 0 To .Rows.Count - 2
                sum_temp = 0
                For i = 0 To step_input - 1
                    sum_temp = sum_temp + .Rows(k + i).Cells(1).Value
                Next
                Me.DataGridView3.Rows(k).Cells(1).Value = sum_temp / step_input
            Next
            avg_temp = Me.DataGridView3.Rows(0).Cells(1).Value
            rec_temp = 0
            With Me.DataGridView3
                ' Compares start rows 1 to Rows.Count - (step + 1) of the scratch grid against row
                ' 0's mean, and the strict > keeps the earliest of equal minima. E.g. with 367
                ' scratch rows and step 7, the last start checked is 359.
                For i = 1 To .Rows.Count - (step_input + 1)
                    If avg_temp > .Rows(i).Cells(1).Value Then
                        avg_temp = .Rows(i).Cells(1).Value
                        rec_temp = i
                    End If
                Next
            End With
            With Me.DataGridView2
                .Rows.Add()
                ' The columns here are Date Start, Date End, AMn, Min and Max, so the indices
                ' differ from the annual table, where Year comes first.
                .Rows(.Rows.Count - 2).Cells(0).Value = Me.DataGridView1.Rows(rec_temp).Cells(0).Value
                .Rows(.Rows.Count - 2).Cells(1).Value = Me.DataGridView1.Rows(rec_temp + step_input - 1).Cells(0).Value
                .Rows(.Rows.Count - 2).Cells(2).Value = Math.Round(avg_temp, decimal_places)
            End With
            With Me.DataGridView1
                min_temp = .Rows(rec_temp).Cells(1).Value
                max_temp = .Rows(rec_temp).Cells(1).Value
                ' The loop starts at offset 0, so the seed row is compared with itself once, which
                ' leaves the result unchanged.
                For i = 0 To step_input - 1

                    If min_temp > .Rows(rec_temp + i).Cells(1).Value Then
                        min_temp = .Rows(rec_temp + i).Cells(1).Value
                    End If
                    If max_temp < .Rows(rec_temp + i).Cells(1).Value Then
                        max_temp = .Rows(rec_temp + i).Cells(1).Value
                    End If
                Next
            End With
            With Me.DataGridView2
                .Rows(.Rows.Count - 2).Cells(3).Value = min_temp
                .Rows(.Rows.Count - 2).Cells(4).Value = max_temp
            End With
        End With

        Me.Text = h_Caption
        ' Hides the chart and sets the placeholder label, since this result is shown as a table
        ' only.
        Me.Chart1.Visible = False
        Me.Label2.Text = "No Graph"
        Me.Cursor = Cursors.Default
        Me.ResultTableToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Works like the total minimum search but keeps the window with the highest mean; only the
    ''' comparison below differs.
    ''' </summary>
    Private Sub TotalMaximumNdayValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalMaximumNdayValueToolStripMenuItem.Click
        On Error Resume Next
        Dim step_input As Integer = InputBox("Insert the step.")
        If step_input < 2 Then MsgBox("Insert correct step value! (2 or higher)", MsgBoxStyle.Critical) : Exit Sub
        Dim h_Caption As String = Me.Text
        Dim sum_temp, avg_temp, min_temp, max_temp As Decimal
        Dim rec_temp As Integer
        Me.Text = "AMn 2.1 - Processing..."
        Me.Cursor = Cursors.WaitCursor
        With Me.DataGridView2 'display datagridview

            .Columns.Clear()
            .Columns.Add("X", "Date Start")
            .Columns.Add("X", "Date End")
            .Columns.Add("X", "AMn")
            .Columns.Add("X", "Min")
            .Columns.Add("X", "Max")
        End With
        Dim decimal_places As Integer = Me.ToolStripStatusLabel2.Text
        Me.DataGridView3.Rows.Clear()
        Me.DataGridView3.Rows.Add(Me.DataGridView1.Rows.Count - 1)
        With Me.DataGridView1
            For k = 0 To .Rows.Count - 2
                sum_temp = 0
                For i = 0 To step_input - 1
                    sum_temp = sum_temp + .Rows(k + i).Cells(1).Value
                Next
                Me.DataGridView3.Rows(k).Cells(1).Value = sum_temp / step_input
            Next
            avg_temp = Me.DataGridView3.Rows(0).Cells(1).Value
            rec_temp = 0
            With Me.DataGridView3
                For i = 1 To .Rows.Count - (step_input + 1)
                    ' The strict < keeps the earliest of equal maxima.
                    If avg_temp < .Rows(i).Cells(1).Value Then
                        avg_temp = .Rows(i).Cells(1).Value
                        rec_temp = i
                    End If
                Next
            End With
            With Me.DataGridView2
                .Rows.Add()
                .Rows(.Rows.Count - 2).Cells(0).Value = Me.DataGridView1.Rows(rec_temp).Cells(0).Value
                .Rows(.Rows.Count - 2).Cells(1).Value = Me.DataGridView1.Rows(rec_temp + step_input - 1).Cells(0).Value
                .Rows(.Rows.Count - 2).Cells(2).Value = Math.Round(avg_temp, decimal_places)
            End With
            With Me.DataGridView1
                min_temp = .Rows(rec_temp).Cells(1).Value
                max_temp = .Rows(rec_temp).Cells(1).Value
                For i = 0 To step_input - 1

                    If min_temp > .Rows(rec_temp + i).Cells(1).Value Then
                        min_temp = .Rows(rec_temp + i).Cells(1).Value
                    End If
                    If max_temp < .Rows(rec_temp + i).Cells(1).Value Then
                        max_temp = .Rows(rec_temp + i).Cells(1).Value
                    End If
                Next
            End With
            With Me.DataGridView2
                .Rows(.Rows.Count - 2).Cells(3).Value = min_temp
                .Rows(.Rows.Count - 2).Cells(4).Value = max_temp
            End With
        End With

        Me.Text = h_Caption
        Me.Chart1.Visible = False
        Me.Label2.Text = "No Graph"
        Me.Cursor = Cursors.Default
        Me.ResultTableToolStripMenuItem.PerformClick()
    End Sub


    ''' <summary>
    ''' Writes DataGridView2 as tab-separated text: a header line of column titles, then one line
    ''' per grid row. The content is the same plain text whatever filter is chosen; the extension
    ''' only names the file.
    ''' </summary>
    Private Sub SaveResultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveResultToolStripMenuItem.Click
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim o_tempColumn, o_tempRec As Integer
        Dim o_temp As String
        Dim Output_temp As StreamWriter
        Dim lastColumn As Integer = Me.DataGridView2.Columns.Count - 1
        Dim lastRec As Integer = Me.DataGridView2.Rows.Count - 1
        o_temp = ""
        Dim saveF As New SaveFileDialog
        saveF.Filter = "Text Files (*.txt)|*.txt|Excel files (*.xls)|*.xls|Word files (*.doc)|*.doc|Rich Text Files (*.rtf)|*.rtf "
        saveF.CheckPathExists = True
        saveF.Title = "Save data"
        saveF.ShowDialog()
        ' Cancelling leaves FileName empty, so nothing is written, but the caption and cursor are
        ' still reset below.
        If saveF.FileName <> "" Then
            Me.Text = "AMn 2.1 - Processing..."
            If System.IO.File.Exists(saveF.FileName) = True Then
                ' Deleting first makes AppendText start an empty file, so an earlier file of the
                ' same name is replaced rather than extended.
                System.IO.File.Delete(saveF.FileName)
            End If
            Output_temp = File.AppendText(saveF.FileName)
            ' A file that cannot be written, for example one another program holds, is reported.
            If Output_temp Is Nothing Then MsgBox(Err.Description, MsgBoxStyle.Critical)
            For o_tempColumn = 0 To lastColumn
                ' Every field, the last one included, is followed by a tab.
                o_temp = o_temp + Me.DataGridView2.Columns(o_tempColumn).HeaderText & vbTab
            Next o_tempColumn
            Output_temp.WriteLine(o_temp)
            o_temp = ""
            For o_tempRec = 0 To lastRec
                For o_tempColumn = 0 To lastColumn
                    ' Concatenating with & turns empty cells into empty fields, so each line has
                    ' one tab per column.
                    o_temp = o_temp & Me.DataGridView2.Rows(o_tempRec).Cells(o_tempColumn).Value & vbTab
                Next o_tempColumn
                Output_temp.WriteLine(o_temp)
                o_temp = ""
            Next
            Output_temp.Flush()
            Output_temp.Close()
        End If
        ' The caption is rebuilt from the name of the file last opened through OpenFileDialog1,
        ' without its extension, whether or not anything was saved.
        Me.Text = "AMn 2.1 - " & Path.GetFileNameWithoutExtension(Me.OpenFileDialog1.FileName)
        Me.Cursor = Cursors.Default
        saveF.Dispose()
    End Sub

    Private Sub AboutAMn10ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutAMn10ToolStripMenuItem.Click
        ' Form2 is shown modally through its default instance, so this form waits until it closes.
        Form2.ShowDialog()
    End Sub

    ''' <summary>
    ''' The toolbar buttons do no work of their own; each raises the matching menu item's Click, so
    ''' both routes run one handler.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.OpenDataToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Me.SaveResultToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Me.CloseDataToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.CloseAMn10ToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.UsersManualToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.InputDataToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Me.ResultTableToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Me.ResultGraphToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' The four view handlers keep one view marked: each checks its own menu item and toolbar
    ''' button, unchecks the other three pairs and selects its tab, numbered 0 to 3.
    ''' </summary>
    Private Sub InputDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputDataToolStripMenuItem.Click
        Me.InputDataToolStripMenuItem.Checked = True
        Me.ResultTableToolStripMenuItem.Checked = False
        Me.ResultGraphToolStripMenuItem.Checked = False
        Me.CalculationManagerToolStripMenuItem.Checked = False
        Me.TabControl1.SelectedIndex = 0
        Me.ToolStripButton7.Checked = True
        Me.ToolStripButton8.Checked = False
        Me.ToolStripButton9.Checked = False
        Me.ToolStripButton3.Checked = False
        Me.ToolStripDropDownButton1.Visible = False
        Me.ToolStripButton25.Visible = False
    End Sub

    Private Sub ResultTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultTableToolStripMenuItem.Click
        Me.InputDataToolStripMenuItem.Checked = False
        Me.ResultTableToolStripMenuItem.Checked = True
        Me.ResultGraphToolStripMenuItem.Checked = False
        Me.CalculationManagerToolStripMenuItem.Checked = False
        Me.TabControl1.SelectedIndex = 1
        Me.ToolStripButton7.Checked = False
        Me.ToolStripButton8.Checked = True
        Me.ToolStripButton9.Checked = False
        Me.ToolStripButton3.Checked = False
        Me.ToolStripDropDownButton1.Visible = False
        Me.ToolStripButton25.Visible = False
    End Sub

    ''' <summary>
    ''' Only this view shows ToolStripDropDownButton1 and ToolStripButton25; every other view hides
    ''' them.
    ''' </summary>
    Private Sub ResultGraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultGraphToolStripMenuItem.Click
        Me.InputDataToolStripMenuItem.Checked = False
        Me.ResultTableToolStripMenuItem.Checked = False
        Me.ResultGraphToolStripMenuItem.Checked = True
        Me.CalculationManagerToolStripMenuItem.Checked = False
        Me.TabControl1.SelectedIndex = 2
        Me.ToolStripButton7.Checked = False
        Me.ToolStripButton8.Checked = False
        Me.ToolStripButton9.Checked = True
        Me.ToolStripButton3.Checked = False
        Me.ToolStripDropDownButton1.Visible = True
        Me.ToolStripButton25.Visible = True
    End Sub

    Private Sub CalculationManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculationManagerToolStripMenuItem.Click
        Me.InputDataToolStripMenuItem.Checked = False
        Me.ResultTableToolStripMenuItem.Checked = False
        Me.ResultGraphToolStripMenuItem.Checked = False
        Me.CalculationManagerToolStripMenuItem.Checked = True
        Me.TabControl1.SelectedIndex = 3
        Me.ToolStripButton7.Checked = False
        Me.ToolStripButton8.Checked = False
        Me.ToolStripButton9.Checked = False
        Me.ToolStripButton3.Checked = True
        Me.ToolStripDropDownButton1.Visible = False
        Me.ToolStripButton25.Visible = False
    End Sub

    Private Sub UsersManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsersManualToolStripMenuItem.Click
        ' The path is the program folder plus a fixed PDF name, and Process.Start opens it with
        ' whatever program the system associates with that file type.
        Dim u_path As String = My.Application.Info.DirectoryPath & "/AMn 2.1 - User's Manual.pdf"

        If System.IO.File.Exists(u_path) Then
            System.Diagnostics.Process.Start(u_path)
        Else
            'If file dosen't exist
            MsgBox("The user manual PDF file (" & u_path & ") is not exist.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' This button forwards to the calculation manager view, whose handler also checks this button.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.CalculationManagerToolStripMenuItem.PerformClick()
    End Sub
End Class
