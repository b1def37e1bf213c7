' Runs one statistic, chosen by the text of ComboBox1, over every input file listed in
' DataGridView5 and writes each result to a tab-separated text file. For each listed file, the
' date and value lines are loaded into DataGridView1. The matching case then fills DataGridView2
' with result columns and rows, using DataGridView3 as scratch space for one year's rows or for
' the N-day window averages, and DataGridView2 is written out line by line. Each list row supplies
' the input path in column 0, the output path as columns 1 and 2 joined, and N in column 3, while
' the decimal places for N-day averages come from ToolStripStatusLabel2. The working grids are
' cleared after each file so the next one starts empty, and ProgressBar1 and Label4 report how
' many files are done.
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Button2. It asks for confirmation and, on Yes, processes each row of DataGridView5
    ''' except its last, which is the grid's new-row entry.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Any statement that throws is skipped and execution carries on with the next one, so a
        ' bad file, cell or conversion does not stop the batch. An input file that cannot be read,
        ' or an output file that cannot be written, is listed in the closing message.
        On Error Resume Next

        Dim Result As String
        ' Only a Yes answer starts the batch. Any other answer leaves the form and the grids as
        ' they were.
        Result = MsgBox("Can you really start with bulk data processing?", MsgBoxStyle.Question + vbYesNo)
        Dim i As Integer
        Dim InputFile As String
        Dim N As Integer
        ' Collects the path of every input file that could not be read or whose output could not
        ' be written, each on its own line, for the closing message.
        Dim NotDone As String = ""
        If Result = vbYes Then

            Dim NameFormer As String
            Me.Cursor = Cursors.WaitCursor
            ' Keeps the current title so it can be put back once the loop ends.
            NameFormer = Me.Text
            Me.Text = "AMn 2.1 - Processing..."

            ProgressBar1.Value = 0
            ProgressBar1.Minimum = 0
            ' Rows.Count includes the new-row entry, so the maximum equals the number of listed
            ' files. For example, 3 listed files give 4 rows and a maximum of 3.
            ProgressBar1.Maximum = DataGridView5.Rows.Count - 1
            Label4.Visible = True
            ' With 3 listed files this reads "0 Input Files From 3" before any file is processed.
            Label4.Text = "0 " & "Input Files From " & DataGridView5.Rows.Count - 1
            ' Lets the form repaint the wait cursor, title, bar and label before the long loop
            ' blocks the message queue.
            Application.DoEvents()


            ' Stops at Rows.Count - 2 so the new-row entry is not treated as a file. For example,
            ' 4 grid rows give i = 0, 1 and 2.
            For i = 0 To DataGridView5.Rows.Count - 2

                ' Column 0 of the list row holds the input path. InputFile is the text used in the
                ' output header and in NotDone.
                InputFile = DataGridView5.Rows(i).Cells(0).Value.ToString

                ' The reader below opens the path through OpenFileDialog1.FileName, so this
                ' assignment must come before it.
                OpenFileDialog1.FileName = DataGridView5.Rows(i).Cells(0).Value.ToString

                ' Clears any earlier error so that the check on the next lines reflects only the
                ' opening of this file.
                Err.Clear()
                Dim SR As New System.IO.StreamReader(OpenFileDialog1.FileName)
                ' A file that cannot be opened is added to NotDone, and the loop moves to the next
                ' list row without writing any output for it.
                If Err.Number <> 0 Then NotDone = NotDone & vbCrLf & InputFile : Continue For
                Dim TextLine As String = ""
                ' The first line is read and dropped as a header. The second read gives the first
                ' data line, so a file with only one line yields no data rows.
                TextLine = SR.ReadLine
                TextLine = SR.ReadLine

                ' Empties the data grid so rows from the previous file do not mix with this one.
                DataGridView1.Rows.Clear()
                While Not TextLine Is Nothing
                    ' Each line is split on tabs. Fields(0) is taken as the date and Fields(1) as
                    ' the value, and any further fields are ignored.
                    Dim Fields() As String = TextLine.Split(New Char() {ControlChars.Tab})
                    DataGridView1.Rows.Add()
                    ' Rows.Add puts the new row just above the new-row entry, so the row just
                    ' added is at Rows.Count - 2. For example, after the first add Count is 2 and
                    ' the row is index 0.
                    DataGridView1.Rows(DataGridView1.Rows.Count - 2).Cells(0).Value = Fields(0)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 2).Cells(1).Value = Fields(1)
                    TextLine = SR.ReadLine
                End While
                ' Closes the input before any results are computed, so the file is not held open
                ' while the output is written.
                SR.Close()

                ' The case runs only when ComboBox1's text matches one of these labels exactly.
                Select Case ComboBox1.Text

                    Case "Annual Minimum Values"
                        '==========================================================
                        Dim YearCount As Integer : Dim YearNow As Integer
                        ' The cell values are the text pieces from Split. Assigning them to
                        ' Decimal and Date variables converts them implicitly, so they must be
                        ' readable as numbers and dates.
                        Dim MinValue As Decimal : Dim Value As Decimal
                        Dim YearStart As Date : Dim RowDate As Date
                        Dim RowIndex As Integer
                        ' Starts at 1 because the first row's year counts before any increase is
                        ' seen.
                        YearCount = 1
                        '==============================================================
                        YearStart = DataGridView1.Rows(0).Cells(0).Value
                        ' Counts the calendar years by reading every row and adding one each time
                        ' the year goes up. For example, data from 1990 to 1992 gives YearCount = 3.
                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            RowDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                            If YearStart.Year < RowDate.Year Then
                                YearCount = YearCount + 1
                                YearStart = RowDate
                            End If
                        Next
                        '===============================================================
                        DataGridView2.Columns.Clear()
                        ' Both columns are added with the same name "X". Only their header texts
                        ' differ, and those texts are what the output header line writes.
                        DataGridView2.Columns.Add("X", "Year")
                        DataGridView2.Columns.Add("X", "Min Value")
                        '===============================================================
                        Dim j As Integer
                        ' One pass per counted year. DataGridView3 is refilled with that year's
                        ' rows, and one result row is added.
                        For j = 0 To YearCount - 1
                            DataGridView3.Rows.Clear()
                            YearStart = DataGridView1.Rows(0).Cells(0).Value
                            YearNow = YearStart.Year
                            ' The year for pass j is the first row's year plus j. For example,
                            ' with data starting in 1990, pass j = 2 looks at 1992.
                            YearNow = YearNow + j
                            For RowIndex = 0 To DataGridView1.Rows.Count - 2
                                RowDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                                ' Copies only the rows of year YearNow into DataGridView3, which is
                                ' cleared for each year so earlier years do not mix in.
                                If RowDate.Year = YearNow Then
                                    DataGridView3.Rows.Add()
                                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(RowIndex).Cells(0).Value
                                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(RowIndex).Cells(1).Value
                                End If
                            Next
                            '==================================================================================================
                            MinValue = DataGridView3.Rows(0).Cells(1).Value
                            ' Starts at 1 because row 0 already seeded MinValue, and it stops at
                            ' Count - 2 so the new-row entry is skipped. For example, values 5, 2
                            ' and 7 give MinValue = 2.
                            For RowIndex = 1 To DataGridView3.Rows.Count - 2
                                Value = DataGridView3.Rows(RowIndex).Cells(1).Value
                                If Value < MinValue Then MinValue = Value
                            Next
                            '==========================================================================================
                            YearStart = DataGridView3.Rows(0).Cells(0).Value
                            ' One output row per year. The year shown is taken from the date in
                            ' the first row copied for that year.
                            DataGridView2.Rows.Add()
                            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = YearStart.Year
                            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = MinValue
                        Next
                        ' Empties the scratch grid after the last year, so it holds nothing when
                        ' this file's output is written.
                        DataGridView3.Rows.Clear()

                    Case "Annual Maximum Values"
                        '==========================================================
                        Dim YearCount As Integer
                        Dim MaxValue As Decimal : Dim YearNow As Integer : Dim Value As Decimal
                        Dim YearStart As Date : Dim RowDate As Date
                        Dim RowIndex As Integer
                        ' Starts at 1 for the first row's year, exactly as in the minimum case.
                        YearCount = 1
                        '==============================================================
                        YearStart = DataGridView1.Rows(0).Cells(0).Value
                        ' Same year count as the minimum case: one plus the number of year
                        ' increases seen over the rows.
                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            RowDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                            If YearStart.Year < RowDate.Year Then
                                YearCount = YearCount + 1
                                YearStart = RowDate
                            End If
                        Next
                        '===============================================================
                        DataGridView2.Columns.Clear()
                        DataGridView2.Columns.Add("X", "Year")
                        DataGridView2.Columns.Add("X", "Max Value")
                        '===============================================================
                        Dim j As Integer
                        ' Each pass gathers one year's rows into DataGridView3 and adds one Year
                        ' and Max Value row to DataGridView2.
                        For j = 0 To YearCount - 1
                            DataGridView3.Rows.Clear()
                            YearStart = DataGridView1.Rows(0).Cells(0).Value
                            YearNow = YearStart.Year
                            YearNow = YearNow + j
                            For RowIndex = 0 To DataGridView1.Rows.Count - 2
                                RowDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                                If RowDate.Year = YearNow Then
                                    DataGridView3.Rows.Add()
                                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(RowIndex).Cells(0).Value
                                    DataGridView3.Rows(DataGridView3.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(RowIndex).Cells(1).Value
                                End If
                            Next
                            ' Row 0 of that year's rows seeds the maximum. For example, values 5,
                            ' 2 and 7 end with MaxValue = 7.
                            MaxValue = DataGridView3.Rows(0).Cells(1).Value
                            For RowIndex = 1 To DataGridView3.Rows.Count - 2
                                Value = DataGridView3.Rows(RowIndex).Cells(1).Value
                                If Value > MaxValue Then MaxValue = Value
                            Next
                            '====================================================================================
                            YearStart = DataGridView3.Rows(0).Cells(0).Value
                            ' The row is labelled with the year of its first copied date, as in
                            ' the minimum case.
                            DataGridView2.Rows.Add()
                            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = YearStart.Year
                            DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = MaxValue
                        Next
                        ' Clears the scratch rows once every year is done.
                        DataGridView3.Rows.Clear()
                    Case "Annual Minimum N-day Values"
                        '==============================================================================================================================================================
                        Dim DecimalPlaces As Integer : Dim StartDate As Date : Dim LastYear As Integer
                        Dim Offset As Integer : Dim RowIndex As Integer
                        Dim Sum As Decimal : Dim BestAverage As Decimal : Dim BestRow As Integer : Dim DayMax As Decimal
                        Dim DayMin As Decimal
                        ' N is the window length for this file, read from column 3 of its list
                        ' row. It is also the divisor of each window sum.
                        N = DataGridView5.Rows(i).Cells(3).Value
                        Me.Cursor = Cursors.WaitCursor
                        '========================================================================
                        With DataGridView2
                            .Columns.Clear()
                            .Columns.Add("X", "Year")
                            .Columns.Add("X", "AMn")
                            .Columns.Add("X", "Date Start")
                            .Columns.Add("X", "Date End")
                            .Columns.Add("X", "Min")
                            .Columns.Add("X", "Max")
                        End With

                        '========================================================================
                        DecimalPlaces = ToolStripStatusLabel2.Text
                        ' Clears the scratch grid before it is resized to hold one average per
                        ' data row.
                        DataGridView3.Rows.Clear()
                        ' Creates one row per data row so that the average of the window starting
                        ' at data row RowIndex sits at the same index RowIndex.
                        DataGridView3.Rows.Add(DataGridView1.Rows.Count - 1)
                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            Sum = 0
                            For Offset = 0 To N - 1
                                ' Sums the N values starting at row RowIndex. For example, with N =
                                ' 3 and values 2, 4 and 6 the window average is 12 / 3 = 4.
                                Sum = Sum + DataGridView1.Rows(RowIndex + Offset).Cells(1).Value
                            Next
                            ' Decimal division keeps the average exact up to Decimal precision.
                            ' Rounding happens only when a result is written.
                            DataGridView3.Rows(RowIndex).Cells(1).Value = Sum / N
                        Next
                        '=================================================================
                        BestAverage = DataGridView3.Rows(0).Cells(1).Value
                        ' Window 0 is the first candidate for the first year, and BestRow records
                        ' where it starts.
                        BestRow = 0
                        StartDate = DataGridView1.Rows(0).Cells(0).Value
                        ' LastYear is the year whose best window is currently tracked. It starts
                        ' as the year of the first data row.
                        LastYear = StartDate.Year
                        ' Only start rows up to Rows.Count - (N + 1) are scanned, so every window
                        ' lies fully inside the data. For example, with 10 data rows (Count 11)
                        ' and N = 3, the last start is row 7, covering rows 7 to 9. The loop runs
                        ' one pass further, to 8.
                        For RowIndex = 0 To DataGridView1.Rows.Count - N
                            ' Only the start date decides which year a window belongs to, even
                            ' when the window runs into the next year.
                            StartDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                            ' Windows are grouped by the year of their start date. When the start
                            ' year goes up, or on the pass after the last window, the best window of
                            ' the year is written and the new year is seeded with the current window
                            ' without a comparison.
                            If (StartDate.Year > LastYear Or RowIndex = DataGridView1.Rows.Count - N) And LastYear > 0 And RowIndex > 0 Then
                                With DataGridView2
                                    .Rows.Add()
                                    ' The row is labelled with the year that is being closed, not
                                    ' the year of the window that triggered the write.
                                    .Rows(.Rows.Count - 2).Cells(0).Value = LastYear
                                    ' Decimal rounding uses round-half-to-even by default, so with
                                    ' DecimalPlaces = 2 the value 2.125 becomes 2.12 and 2.135
                                    ' becomes 2.14.
                                    .Rows(.Rows.Count - 2).Cells(1).Value = Math.Round(BestAverage, DecimalPlaces)
                                    ' The start date of the winning window is the date of row
                                    ' BestRow.
                                    .Rows(.Rows.Count - 2).Cells(2).Value = DataGridView1.Rows(BestRow).Cells(0).Value
                                    ' The end date is the date of the window's last row, BestRow + N
                                    ' - 1.
                                    .Rows(.Rows.Count - 2).Cells(3).Value = DataGridView1.Rows(BestRow + N - 1).Cells(0).Value
                                End With
                                With DataGridView1
                                    ' DayMin ends up holding the lowest single value inside the
                                    ' chosen window, and DayMax the highest.
                                    DayMin = .Rows(BestRow).Cells(1).Value
                                    DayMax = .Rows(BestRow).Cells(1).Value
                                    For Offset = 1 To N - 1
                                        If DayMin > .Rows(BestRow + Offset).Cells(1).Value Then
                                            DayMin = .Rows(BestRow + Offset).Cells(1).Value
                                        End If
                                        If DayMax < .Rows(BestRow + Offset).Cells(1).Value Then
                                            DayMax = .Rows(BestRow + Offset).Cells(1).Value
                                        End If
                                    Next
                                End With
                                With DataGridView2
                                    .Rows(.Rows.Count - 2).Cells(4).Value = DayMin
                                    .Rows(.Rows.Count - 2).Cells(5).Value = DayMax
                                End With
                                ' Reseeds the tracking with the current window, so this window
                                ' becomes the first candidate of the new year.
                                BestAverage = DataGridView3.Rows(RowIndex).Cells(1).Value
                                BestRow = RowIndex
                                LastYear = StartDate.Year
                            Else
                                ' The comparison is strict, so an equal average keeps the earlier
                                ' window. For example, averages 5, 3 and 3 leave BestRow on the
                                ' second window.
                                If BestAverage > DataGridView3.Rows(RowIndex).Cells(1).Value Then
                                    BestAverage = DataGridView3.Rows(RowIndex).Cells(1).Value
                                    BestRow = RowIndex
                                End If
                            End If
                        Next

                        DataGridView3.Rows.Clear()
                    Case "Annual Maximum N-day Values"
                        '==============================================================================================================================================================
                        Dim DecimalPlaces As Integer : Dim StartDate As Date : Dim LastYear As Integer
                        Dim Offset As Integer : Dim RowIndex As Integer
                        Dim Sum As Decimal
                        Dim BestAverage As Decimal : Dim BestRow As Integer : Dim DayMax As Decimal
                        Dim DayMin As Decimal
                        ' N comes from column 3 of this file's list row, as in the minimum N-day
                        ' case.
                        N = DataGridView5.Rows(i).Cells(3).Value
                        Me.Cursor = Cursors.WaitCursor
                        '========================================================================
                        With DataGridView2
                            .Columns.Clear()
                            .Columns.Add("X", "Year")
                            .Columns.Add("X", "AMn")
                            .Columns.Add("X", "Date Start")
                            .Columns.Add("X", "Date End")
                            .Columns.Add("X", "Min")
                            .Columns.Add("X", "Max")
                        End With

                        '========================================================================
                        DecimalPlaces = ToolStripStatusLabel2.Text
                        DataGridView3.Rows.Clear()
                        ' One scratch row per data row, so the window starting at data row k keeps
                        ' its average at scratch row k.
                        DataGridView3.Rows.Add(DataGridView1.Rows.Count - 1)
                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            Sum = 0
                            For Offset = 0 To N - 1
                                Sum = Sum + DataGridView1.Rows(RowIndex + Offset).Cells(1).Value
                            Next
                            DataGridView3.Rows(RowIndex).Cells(1).Value = Sum / N
                        Next
                        '=================================================================
                        BestAverage = DataGridView3.Rows(0).Cells(1).Value
                        BestRow = 0
                        StartDate = DataGridView1.Rows(0).Cells(0).Value
                        LastYear = StartDate.Year
                        ' Same bound as the minimum case, so only windows that fit wholly inside
                        ' the data are compared, and the pass after them writes the last year.
                        For RowIndex = 0 To DataGridView1.Rows.Count - N
                            StartDate = DataGridView1.Rows(RowIndex).Cells(0).Value
                            ' Same year-break test as the minimum case. A year's row is written
                            ' when the start year rises or on the final pass, but not on row 0.
                            If (StartDate.Year > LastYear Or RowIndex = DataGridView1.Rows.Count - N) And LastYear > 0 And RowIndex > 0 Then
                                With DataGridView2
                                    .Rows.Add()
                                    .Rows(.Rows.Count - 2).Cells(0).Value = LastYear
                                    ' The Max N-day average is stored under the header "AMn", the
                                    ' same column label that the minimum case uses.
                                    .Rows(.Rows.Count - 2).Cells(1).Value = Math.Round(BestAverage, DecimalPlaces)
                                    .Rows(.Rows.Count - 2).Cells(2).Value = DataGridView1.Rows(BestRow).Cells(0).Value
                                    .Rows(.Rows.Count - 2).Cells(3).Value = DataGridView1.Rows(BestRow + N - 1).Cells(0).Value
                                End With
                                With DataGridView1
                                    ' DayMin collects the lowest and DayMax the highest single value
                                    ' in the winning window, as in the minimum case.
                                    DayMin = .Rows(BestRow).Cells(1).Value
                                    DayMax = .Rows(BestRow).Cells(1).Value
                                    For Offset = 1 To N - 1
                                        If DayMin > .Rows(BestRow + Offset).Cells(1).Value Then
                                            DayMin = .Rows(BestRow + Offset).Cells(1).Value
                                        End If
                                        If DayMax < .Rows(BestRow + Offset).Cells(1).Value Then
                                            DayMax = .Rows(BestRow + Offset).Cells(1).Value
                                        End If
                                    Next
                                End With
                                With DataGridView2
                                    .Rows(.Rows.Count - 2).Cells(4).Value = DayMin
                                    .Rows(.Rows.Count - 2).Cells(5).Value = DayMax
                                End With
                                ' Starts the next year's tracking from the window that opened that
                                ' year.
                                BestAverage = DataGridView3.Rows(RowIndex).Cells(1).Value
                                BestRow = RowIndex
                                LastYear = StartDate.Year
                            Else
                                ' The comparison is strict, so among equal highest averages the
                                ' earliest window is kept. For example, averages 4, 9 and 9 keep
                                ' the second window.
                                If BestAverage < DataGridView3.Rows(RowIndex).Cells(1).Value Then
                                    BestAverage = DataGridView3.Rows(RowIndex).Cells(1).Value
                                    BestRow = RowIndex
                                End If
                            End If
                        Next

                        DataGridView3.Rows.Clear()
                    Case "Total Minimum Value"
                        '=============================================================================================
                        Dim MinValue As Decimal : Dim Value As Decimal : Dim RowIndex As Integer
                        ' Multiplying by 1 turns the cell's text into a number before it is
                        ' stored. Row 0 seeds the minimum.
                        MinValue = DataGridView1.Rows(0).Cells(1).Value * 1
                        ' Scans rows 1 to Count - 2, which skips the seed row and the new-row
                        ' entry, and keeps the lowest value of the whole file.
                        For RowIndex = 1 To DataGridView1.Rows.Count - 2
                            Value = DataGridView1.Rows(RowIndex).Cells(1).Value
                            If Value < MinValue Then MinValue = Value
                        Next
                        '=================================================================================================
                        DataGridView2.Columns.Clear()
                        ' A single column holds the one total result.
                        DataGridView2.Columns.Add("XX", "Total Min")
                        ' A row is added for the result, since a value written into the new-row
                        ' entry does not stay there under Mono.
                        DataGridView2.Rows.Add()
                        ' The result goes into row 0, the row added just above.
                        DataGridView2.Rows(0).Cells(0).Value = MinValue

                    Case "Total Maximum Value"
                        '===========================================================================
                        Dim MaxValue As Decimal : Dim Value As Decimal : Dim RowIndex As Integer
                        ' Row 0 seeds the maximum, converted from text by the multiplication.
                        MaxValue = DataGridView1.Rows(0).Cells(1).Value * 1
                        ' Keeps the highest value over every data row of the file. For example,
                        ' values 3, 8 and 6 end with 8.
                        For RowIndex = 1 To DataGridView1.Rows.Count - 2
                            Value = DataGridView1.Rows(RowIndex).Cells(1).Value
                            If Value > MaxValue Then MaxValue = Value
                        Next
                        DataGridView2.Columns.Clear()
                        DataGridView2.Columns.Add("XX", "Total Max")
                        ' As in the total minimum case, the single result is written into an
                        ' added row 0.
                        DataGridView2.Rows.Add()
                        ' Writes the single result into row 0 of the one-column grid.
                        DataGridView2.Rows(0).Cells(0).Value = MaxValue

                    Case "Total Minimum N-day Value"
                        '===================================================================================================================================================
                        Dim DecimalPlaces As Integer
                        Dim Offset As Integer : Dim RowIndex As Integer
                        Dim Sum As Decimal : Dim BestRow As Integer : Dim BestAverage As Decimal
                        Dim DayMax As Decimal
                        Dim DayMin As Decimal
                        ' N is read from the current list row and sets both the window length and
                        ' the divisor.
                        N = DataGridView5.Rows(i).Cells(3).Value
                        Me.Cursor = Cursors.WaitCursor

                        '=======================================================================================
                        With DataGridView2.Columns
                            .Clear()
                            .Add("X", "Date Start")
                            .Add("X", "Date End")
                            .Add("X", "AMn")
                            .Add("X", "Min")
                            .Add("X", "Max")
                        End With
                        '=======================================================================================
                        DecimalPlaces = ToolStripStatusLabel2.Text
                        DataGridView3.Rows.Clear()
                        ' Scratch rows match data rows one to one, so scratch row k holds the
                        ' average of the window starting at data row k.
                        DataGridView3.Rows.Add(DataGridView1.Rows.Count - 1)

                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            Sum = 0
                            For Offset = 0 To N - 1
                                Sum = Sum + DataGridView1.Rows(RowIndex + Offset).Cells(1).Value
                            Next
                            DataGridView3.Rows(RowIndex).Cells(1).Value = Sum / N
                        Next
                        '=====================================================================
                        BestAverage = DataGridView3.Rows(0).Cells(1).Value
                        ' Window 0 seeds the search, so a file with only one full window reports
                        ' that window.
                        BestRow = 0
                        With DataGridView3
                            ' Starts at 1 because window 0 seeds BestAverage. The bound keeps every
                            ' scanned window fully inside the data. BestRow is the start row of the
                            ' lowest average, and a tie keeps the earliest.
                            For RowIndex = 1 To .Rows.Count - (N + 1)
                                If BestAverage > .Rows(RowIndex).Cells(1).Value Then
                                    BestAverage = .Rows(RowIndex).Cells(1).Value
                                    BestRow = RowIndex
                                End If
                            Next
                        End With

                        DataGridView2.Rows.Add()
                        ' The start date of the lowest-average window, taken from the date column
                        ' of row BestRow.
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(BestRow).Cells(0).Value
                        ' The end date is the date of row BestRow + N - 1, the last row of the
                        ' chosen window.
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(BestRow + N - 1).Cells(0).Value
                        ' The average is rounded to the decimal places shown in
                        ' ToolStripStatusLabel2 only as it is written. The unrounded value was
                        ' used for the comparison.
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(2).Value = Math.Round(BestAverage, DecimalPlaces)

                        With DataGridView1
                            ' Both extremes are seeded from the window's first value before the
                            ' scan over its N rows.
                            DayMin = .Rows(BestRow).Cells(1).Value
                            DayMax = .Rows(BestRow).Cells(1).Value
                            ' Starting at Offset = 0 rechecks the seed row, which leaves the result
                            ' unchanged. DayMin receives the lowest and DayMax the highest value in
                            ' the window.
                            For Offset = 0 To N - 1
                                If DayMin > .Rows(BestRow + Offset).Cells(1).Value Then
                                    DayMin = .Rows(BestRow + Offset).Cells(1).Value
                                End If
                                If DayMax < .Rows(BestRow + Offset).Cells(1).Value Then
                                    DayMax = .Rows(BestRow + Offset).Cells(1).Value
                                End If
                            Next
                        End With
                        With DataGridView2
                            ' The lowest and highest single values of the window go into the Min
                            ' and Max columns beside its average.
                            .Rows(.Rows.Count - 2).Cells(3).Value = DayMin
                            .Rows(.Rows.Count - 2).Cells(4).Value = DayMax
                        End With

                        '=========================================================================================================================
                        Chart1.Visible = False
                        ' Along with the hidden chart, Label2 is set to "No Graph" for this case.
                        Label2.Text = "No Graph"
                    Case "Total Maximum N-day Value"
                        '=====================================================================================================================================================================
                        Dim DecimalPlaces As Integer
                        Dim Offset As Integer : Dim RowIndex As Integer
                        Dim Sum As Decimal : Dim BestRow As Integer : Dim BestAverage As Decimal : Dim DayMax As Decimal
                        Dim DayMin As Decimal
                        ' Window length N for this file, taken from column 3 of its list row.
                        N = DataGridView5.Rows(i).Cells(3).Value
                        Me.Cursor = Cursors.WaitCursor
                        '====================================================================================================
                        With DataGridView2.Columns
                            .Clear()
                            .Add("X", "Date Start")
                            .Add("X", "Date End")
                            .Add("X", "AMn")
                            .Add("X", "Min")
                            .Add("X", "Max")
                        End With
                        DecimalPlaces = ToolStripStatusLabel2.Text
                        DataGridView3.Rows.Clear()
                        ' Sizes the scratch grid to one row per data row before the averages are
                        ' stored by index.
                        DataGridView3.Rows.Add(DataGridView1.Rows.Count - 1)

                        For RowIndex = 0 To DataGridView1.Rows.Count - 2
                            Sum = 0
                            For Offset = 0 To N - 1
                                Sum = Sum + DataGridView1.Rows(RowIndex + Offset).Cells(1).Value
                            Next
                            DataGridView3.Rows(RowIndex).Cells(1).Value = Sum / N
                        Next
                        ' The first window seeds the highest average and its start row.
                        BestAverage = DataGridView3.Rows(0).Cells(1).Value
                        BestRow = 0


                        With DataGridView3
                            ' Starts at 1 because window 0 seeds BestAverage. BestRow is the start
                            ' row of the highest average, and a tie keeps the earliest.
                            For RowIndex = 1 To .Rows.Count - (N + 1)
                                If BestAverage < .Rows(RowIndex).Cells(1).Value Then
                                    BestAverage = .Rows(RowIndex).Cells(1).Value
                                    BestRow = RowIndex
                                End If
                            Next
                        End With

                        DataGridView2.Rows.Add()
                        ' The start and end dates come from rows BestRow and BestRow + N - 1. For
                        ' example, with N = 3 and BestRow = 4, they are the dates of rows 4 and 6.
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(0).Value = DataGridView1.Rows(BestRow).Cells(0).Value
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(1).Value = DataGridView1.Rows(BestRow + N - 1).Cells(0).Value
                        ' Rounded with Math.Round on a Decimal, so halves go to the even digit, as
                        ' described in the minimum N-day case.
                        DataGridView2.Rows(DataGridView2.Rows.Count - 2).Cells(2).Value = Math.Round(BestAverage, DecimalPlaces)


                        With DataGridView1
                            DayMin = .Rows(BestRow).Cells(1).Value
                            DayMax = .Rows(BestRow).Cells(1).Value
                            ' DayMin collects the lowest and DayMax the highest single value in the
                            ' winning window.
                            For Offset = 0 To N - 1
                                If DayMin > .Rows(BestRow + Offset).Cells(1).Value Then
                                    DayMin = .Rows(BestRow + Offset).Cells(1).Value
                                End If
                                If DayMax < .Rows(BestRow + Offset).Cells(1).Value Then
                                    DayMax = .Rows(BestRow + Offset).Cells(1).Value
                                End If
                            Next
                        End With
                        With DataGridView2
                            .Rows(.Rows.Count - 2).Cells(3).Value = DayMin
                            .Rows(.Rows.Count - 2).Cells(4).Value = DayMax
                        End With

                        '============================================================================================================
                        Chart1.Visible = False
                        ' The chart is hidden and Label2 reads "No Graph", as in the total minimum
                        ' N-day case.
                        Label2.Text = "No Graph"
                End Select

                ' OutLine builds one tab-separated line at a time and is reset to empty after each
                ' line is written.
                Dim OutColumn As Integer : Dim OutRow As Integer : Dim OutLine As String = ""
                Dim OutFile As String = ""
                ' The output path is column 1 followed directly by column 2, with nothing added
                ' between them. For example, "out\" and "a.txt" give "out\a.txt", so any separator
                ' must already be in one of the two cells.
                OutFile = DataGridView5.Rows(i).Cells(1).Value.ToString & DataGridView5.Rows(i).Cells(2).Value.ToString
                ' Err is cleared here and not again before the check below. A failure in either
                ' the delete or the open therefore sends this file to NotDone.
                Err.Clear()
                ' An existing output file is deleted first, so the append below starts an empty
                ' file instead of adding to old results.
                If System.IO.File.Exists(OutFile) = True Then System.IO.File.Delete(OutFile)

                Dim SW2 As System.IO.StreamWriter = _
                System.IO.File.AppendText(OutFile)
                ' When the output cannot be created, the input path is listed in NotDone and the
                ' rest of this file's work, including the grid clearing and the progress update,
                ' is skipped.
                If Err.Number <> 0 Then NotDone = NotDone & vbCrLf & InputFile : Continue For

                ' Writes the statistic name and the input path. The N-day cases add an "N: ...
                ' Days" line that uses the N read for this file.
                Select Case ComboBox1.Text

                    Case "Annual Minimum Values" : SW2.WriteLine("Annual Minimum Values") : SW2.WriteLine("Input File: " & InputFile)
                    Case "Annual Maximum Values" : SW2.WriteLine("Annual Maximum Values") : SW2.WriteLine("Input File: " & InputFile)
                    Case "Annual Minimum N-day Values" : SW2.WriteLine("Annual Minimum N-day Values") : SW2.WriteLine("Input File: " & InputFile) : SW2.WriteLine("N: " & N & " Days")
                    Case "Annual Maximum N-day Values" : SW2.WriteLine("Annual Maximum N-day Values") : SW2.WriteLine("Input File: " & InputFile) : SW2.WriteLine("N: " & N & " Days")
                    Case "Total Minimum Value" : SW2.WriteLine("Total Minimum Value") : SW2.WriteLine("Input File: " & InputFile)
                    Case "Total Maximum Value" : SW2.WriteLine("Total Maximum Value") : SW2.WriteLine("Input File: " & InputFile)
                    Case "Total Minimum N-day Value" : SW2.WriteLine("Total Minimum N-day Value") : SW2.WriteLine("Input File: " & InputFile) : SW2.WriteLine("N: " & N & " Days")
                    Case "Total Maximum N-day Value" : SW2.WriteLine("Total Maximum N-day Value") : SW2.WriteLine("Input File: " & InputFile) : SW2.WriteLine("N: " & N & " Days")

                End Select

                ' The header line joins the column header texts, each followed by a tab, so every
                ' written line ends in a tab.
                For OutColumn = 0 To DataGridView2.Columns.Count - 1
                    OutLine = OutLine & DataGridView2.Columns(OutColumn).HeaderText & ControlChars.Tab
                Next : SW2.WriteLine(OutLine) : OutLine = ""

                ' Loops up to Rows.Count - 1 inclusive, so the grid's last row, the new-row
                ' entry, is written too, as an empty line.
                For OutRow = 0 To DataGridView2.Rows.Count - 1
                    For OutColumn = 0 To DataGridView2.Columns.Count - 1
                        ' Cell values are joined as text. A cell with no value adds nothing but
                        ' its tab.
                        OutLine = OutLine & DataGridView2.Rows(OutRow).Cells(OutColumn).Value & ControlChars.Tab
                    Next : SW2.WriteLine(OutLine) : OutLine = ""
                Next
                ' Flushing and closing completes the file before the next list row can reuse the
                ' same path.
                SW2.Flush() : SW2.Close()

                ' Resets the working grids and hides the chart, so the next file starts with no
                ' rows or columns left from this one.
                DataGridView1.Rows.Clear()
                DataGridView2.Columns.Clear()
                DataGridView3.Rows.Clear()
                DataGridView4.Rows.Clear()
                Chart1.Visible = False

                ' The bar advances only for files that reach this point. A file skipped earlier by
                ' Continue For does not move it.
                ProgressBar1.Value = ProgressBar1.Value + 1
                ProgressBar1.Update()
                ProgressBar1.Refresh()
                Label4.Visible = True
                ' Shows the number of list rows handled so far. For example, after i = 0 with 3
                ' files it reads "1 Input Files From 3".
                Label4.Text = i + 1 & " " & "Input Files From " & DataGridView5.Rows.Count - 1
                ' Lets the bar and label repaint between files, because the loop otherwise keeps
                ' the UI thread busy.
                My.Application.DoEvents()

            Next
            Label4.Visible = False
            ' Restores the title saved before the loop. The assignment a few lines below then sets
            ' the title to a fixed text.
            Me.Text = NameFormer


            ProgressBar1.Value = 0
            ' Returns the cursor to normal after the wait cursor shown during the batch.
            Me.Cursor = Cursors.Default
            Me.Text = "AMn 2.1"
            ' An empty NotDone means every listed file was read and written. Otherwise the message
            ' lists each skipped input path on its own line.
            If NotDone = "" Then
                MsgBox("Calculation completed.", MsgBoxStyle.Information)
            Else
                MsgBox("Calculation completed, except for these input files:" & NotDone, MsgBoxStyle.Exclamation)
            End If
            ' Two beeps signal that the batch has finished, whichever message was shown.
            Beep() : Beep()
        End If

    End Sub


End Class
