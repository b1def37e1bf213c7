' The eight calculations of the Processing menu.
Public Class CalculationTests
    ' Three years of daily flows, 1990 to 1992.
    Private Shared ReadOnly Days As Date() = Enumerable.Range(0, 1096).Select(Function(d) #1/1/1990#.AddDays(d)).ToArray()
    ''' <summary>
    ''' Each flow is 20 plus (7d Mod 45) plus d \ 100, so it stays between 20 and 74 and drifts up
    ''' by one every hundred days; day 100 gives 20 + 25 + 1 = 46. The 1096 values pair one to one
    ''' with Days, which covers 365 + 365 + 366 days.
    ''' </summary>
    Private Shared ReadOnly Flows As Decimal() = Enumerable.Range(0, 1096).Select(Function(d) CDec(20 + (d * 7) Mod 45 + d \ 100)).ToArray()
    ' Twelve days over a new year, for the N-day windows.
    Private Shared ReadOnly NewYear As Decimal() = {9, 5, 4, 6, 8, 3, 3, 4, 7, 2, 2, 2}

    ''' <summary>
    ''' Builds the expected annual rows. Each day is paired with the flow at the same index, the
    ''' days are grouped by calendar year in date order, and each group becomes the year, a tab and
    ''' the picked value in Decimal's current-culture text.
    ''' </summary>
    Private Shared Function Yearly(pick As Func(Of IEnumerable(Of Decimal), Decimal)) As String()
        Return Days.Select(Function(d, i) New With {d.Year, .Q = Flows(i)}).GroupBy(Function(r) r.Year).Select(Function(g) g.Key & vbTab & pick(g.Select(Function(r) r.Q)).ToString()).ToArray()
    End Function

    <Fact>
    Sub TotalMaximumValue()
        WithForm(Sub(form)
                     Open(form, FlowFile(#1/1/1990#, {12D, 17D, 9D}))
                     form.TotalMaximumValueToolStripMenuItem.PerformClick()
                     ' The total maximum of 12, 17 and 9 is one cell, 17, under its header. A
                     ' single total gives no graph, so the chart stays hidden.
                     Assert.Equal({"Total Max", "17"}, Table(form.DataGridView2))
                     form.ResultGraphToolStripMenuItem.PerformClick()
                     Assert.False(form.Chart1.Visible)
                 End Sub)
    End Sub

    <Fact>
    Sub AnnualMinimumValuesWithForecastGraph()
        WithForm(Sub(form)
                     Open(form, FlowFile(Days(0), Flows))
                     form.AnualMinimumValueToolStripMenuItem.PerformClick()
                     Assert.Equal({"Year" & vbTab & "Min Value"}.Concat(Yearly(Function(q) q.Min())), Table(form.DataGridView2))
                     ' The calculation switches to the result table, which is tab index 1.
                     Assert.Equal(1, form.TabControl1.SelectedIndex)
                     form.ResultGraphToolStripMenuItem.PerformClick()
                     Assert.True(form.Chart1.Visible)
                     ' Series 2 holds the annual values, one point per year, labelled by the year.
                     Assert.Equal({"1990", "1991", "1992"}, form.Chart1.Series(2).Points.Select(Function(p) p.AxisLabel))
                     ' The forecast runs one point (a fifth of three years) past the data.
                     Assert.Equal(4, form.Chart1.Series(1).Points.Count)
                     ' Series 0 carries two Y values per point, and the first is never below the
                     ' second.
                     Assert.True(form.Chart1.Series(0).Points.All(Function(p) p.YValues(0) >= p.YValues(1)))
                 End Sub)
    End Sub

    ' A year of zero flow is left off the graph; the years after it stay.
    <Fact>
    Sub AnnualValuesOfZeroAreLeftOffTheGraph()
        WithForm(Sub(form)
                     ' Day 0 is 1989-12-31 with flow 5, days 1 to 365 fill 1990 with zeros, and
                     ' day 366 is 1991-01-01 with flow 7. Both the minimum and the maximum pass
                     ' therefore give 1989 and 1991 a point and leave 1990 out.
                     Open(form, FlowFile(#12/31/1989#, Enumerable.Range(0, 367).Select(Function(d) If(d = 0, 5D, If(d = 366, 7D, 0D)))))
                     For Each calculation In {form.AnualMinimumValueToolStripMenuItem, form.AnualMaximumValueToolStripMenuItem}
                         calculation.PerformClick()
                         Assert.Equal({"1989", "1991"}, form.Chart1.Series(2).Points.Select(Function(p) p.AxisLabel))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Sub AnnualMaximumValues()
        WithForm(Sub(form)
                     Open(form, FlowFile(Days(0), Flows))
                     form.AnualMaximumValueToolStripMenuItem.PerformClick()
                     Assert.Equal({"Year" & vbTab & "Max Value"}.Concat(Yearly(Function(q) q.Max())), Table(form.DataGridView2))
                     ' Three calendar years of data make three points, and the series takes the
                     ' calculation's name.
                     Assert.Equal(3, form.Chart1.Series(2).Points.Count)
                     Assert.Equal("Annual Maximum Values", form.Chart1.Series(2).Name)
                 End Sub)
    End Sub

    ' A window belongs to the year of its first day; the last year is written too.
    <Fact>
    Sub AnnualMinimumNdayValues()
        WithForm(Sub(form)
                     Open(form, FlowFile(#12/26/1990#, NewYear))
                     ' The step of 3 days is lined up before the click that asks for it.
                     Answer(Type("3"))
                     form.AnualMinimumNdayValueToolStripMenuItem.PerformClick()
                     ' From 1990-12-26 the flows are 9, 5, 4, 6, 8, 3, then 3, 4, 7, 2, 2, 2 in
                     ' 1991. Windows starting in 1990 average 6, 5, 6, 5.67, 4.67 and 3.33; the
                     ' last of these is 3 + 3 + 4 over 12-31 to 01-02. In 1991 the window 2 + 2 +
                     ' 2 from 01-04 averages 2. Averages are shown rounded to two places.
                     Assert.Equal({"Year" & vbTab & "AMn" & vbTab & "Date Start" & vbTab & "Date End" & vbTab & "Min" & vbTab & "Max",
                                   "1990" & vbTab & 3.33D.ToString() & vbTab & "1990-12-31" & vbTab & "1991-01-02" & vbTab & "3" & vbTab & "4",
                                   "1991" & vbTab & "2" & vbTab & "1991-01-04" & vbTab & "1991-01-06" & vbTab & "2" & vbTab & "2"}, Table(form.DataGridView2))
                     Assert.Equal(2, form.Chart1.Series(2).Points.Count)
                 End Sub)
    End Sub

    ' Equal averages keep the earliest window.
    <Fact>
    Sub AnnualMaximumNdayValuesKeepTheEarliestWindow()
        WithForm(Sub(form)
                     Open(form, FlowFile(#12/26/1990#, NewYear))
                     Answer(Type("3"))
                     form.AnualMaximumNdayValueToolStripMenuItem.PerformClick()
                     ' In 1990 the windows from 12-26 (9, 5, 4) and 12-28 (4, 6, 8) both average
                     ' 6. The earlier one wins, with min 4 and max 9.
                     Assert.Equal("1990" & vbTab & "6" & vbTab & "1990-12-26" & vbTab & "1990-12-28" & vbTab & "4" & vbTab & "9", Table(form.DataGridView2)(1))
                     ' In 1991, 3 + 4 + 7 = 14 over three days gives 4.67, which beats 4.33, 3.67
                     ' and 2.
                     Assert.Equal("1991" & vbTab & 4.67D.ToString() & vbTab & "1991-01-01" & vbTab & "1991-01-03" & vbTab & "3" & vbTab & "7", Table(form.DataGridView2)(2))
                     Assert.Equal("Annual Maximum N-day Values", form.Chart1.Series(2).Name)
                 End Sub)
    End Sub

    <Fact>
    Sub TotalMinimumNdayValueKeepsTheEarliestWindow()
        WithForm(Sub(form)
                     ' The two-day averages are 3, 1, 3, 3, 1, 3. The lows starting 01-02 and
                     ' 01-05 tie, and the first is kept.
                     Open(form, FlowFile(#1/1/1990#, {5D, 1D, 1D, 5D, 1D, 1D, 5D}))
                     Answer(Type("2"))
                     form.TotalMinimumNdayValueToolStripMenuItem.PerformClick()
                     Assert.Equal({"Date Start" & vbTab & "Date End" & vbTab & "AMn" & vbTab & "Min" & vbTab & "Max",
                                   "1990-01-02" & vbTab & "1990-01-03" & vbTab & "1" & vbTab & "1" & vbTab & "1"}, Table(form.DataGridView2))
                     form.ResultGraphToolStripMenuItem.PerformClick()
                     Assert.False(form.Chart1.Visible)
                     ' A total result has no graph, and the graph view shows that in its label.
                     Assert.Equal("No Graph", form.Label2.Text)
                 End Sub)
    End Sub

    ' The last window that fits wholly in the data counts; none reaches past it.
    <Fact>
    Sub TotalMaximumNdayValueUsesOnlyWholeWindows()
        WithForm(Sub(form)
                     ' Windows 1-2-3, 2-3-4 and 3-4-9 average 2, 3 and 5.33. The 9 on the last day
                     ' is reached only by the window starting 01-03.
                     Open(form, FlowFile(#1/1/1990#, {1D, 2D, 3D, 4D, 9D}))
                     Answer(Type("3"))
                     form.TotalMaximumNdayValueToolStripMenuItem.PerformClick()
                     Assert.Equal("1990-01-03" & vbTab & "1990-01-05" & vbTab & 5.33D.ToString() & vbTab & "3" & vbTab & "9", Table(form.DataGridView2)(1))
                 End Sub)
    End Sub

    <Fact>
    Sub NdayStepUnderTwoIsRefused()
        WithForm(Sub(form)
                     Open(form, FlowFile(#12/26/1990#, NewYear))
                     ' A total minimum is computed first (the smallest NewYear flow is 2), so the
                     ' table holds a result that the refused step must leave in place.
                     form.TotalMinimumValueToolStripMenuItem.PerformClick()
                     ' A step of 1 is typed, and the OK for the refusal message is lined up.
                     Answer(Type("1"), Click("OK"))
                     form.AnualMinimumNdayValueToolStripMenuItem.PerformClick()
                     Assert.Equal("Insert correct step value! (2 or higher)", Shown.Last())
                     Assert.Equal({"Total Min", "2"}, Table(form.DataGridView2))
                 End Sub)
    End Sub
End Class
