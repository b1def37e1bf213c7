' The start, opening and closing data, closing the program, saving the result.
Public Class DataTests

    <Fact>
    Sub StartShowsTheMainWindowOnInputData()
        Dim title As String = Nothing, tab As String = Nothing
        ' The program's own start runs on a thread of its own, since it blocks in the message loop
        ' until the main window closes. The timer ticks on that loop and waits until Form1 is
        ' shown. It then reads the title and tab and closes the form, so Main returns.
        Dim thread As New Thread(Sub()
                                     Dim timer As New Windows.Forms.Timer With {.Interval = 200}
                                     AddHandler timer.Tick, Sub()
                                                                Dim form = AMn.My.MyProject.Forms.Form1
                                                                If form Is Nothing OrElse Not form.Visible Then Return
                                                                timer.Stop()
                                                                title = form.Text
                                                                tab = form.TabControl1.SelectedTab.Text
                                                                form.Close()
                                                            End Sub
                                     timer.Start()
                                     AMn.My.MyApplication.Main({})
                                 End Sub)
        ' Windows Forms expects its UI thread to be a single-threaded apartment.
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ' Join fails the test if the window has not closed within a minute, rather than hanging.
        Assert.True(thread.Join(60000))
        Assert.Equal("AMn 2.1", title)
        Assert.Equal("Input Data", tab)
    End Sub

    <Fact>
    Sub OpenDataFillsTheInputGrid()
        Dim file = FlowFile(#1/1/1990#, {12.5D, 7D, 9D})
        WithForm(Sub(form)
                     Open(form, file)
                     ' The grid reads back as a header row and one row per day, date then flow.
                     ' 12.5 is formatted with the current culture, so the test holds under any
                     ' decimal mark.
                     Assert.Equal({"Date" & vbTab & "Flow", "1990-01-01" & vbTab & 12.5D.ToString(), "1990-01-02" & vbTab & "7", "1990-01-03" & vbTab & "9"}, Table(form.DataGridView1))
                     Assert.Equal("AMn 2.1 - flows", form.Text)
                     ' A line without a tab gets no flow of its own.
                     IO.File.WriteAllLines(file, {"Date" & vbTab & "Q", "1990-01-01" & vbTab & "4", "1990-01-02", "1990-01-03" & vbTab & "9"})
                     Open(form, file)
                     ' Index 2 is 1990-01-02, after the header and 1990-01-01.
                     Assert.Equal("1990-01-02" & vbTab, Table(form.DataGridView1)(2))
                 End Sub)
    End Sub

    <Fact>
    Sub TotalMinimumValue()
        WithForm(Sub(form)
                     Open(form, FlowFile(#1/1/1990#, {12D, 7D, 9D}))
                     form.TotalMinimumValueToolStripMenuItem.PerformClick()
                     Assert.Equal("Total Min", form.DataGridView2.Columns(0).HeaderText)
                     ' The cell holds the Decimal 7, the least of 12, 7 and 9, rather than its
                     ' text.
                     Assert.Equal(7D, form.DataGridView2.Rows(0).Cells(0).Value)
                     Assert.Equal(1, form.TabControl1.SelectedIndex)
                 End Sub)
    End Sub

    ' Cancelled, or a file that another program holds: the loaded data stays.
    <Fact>
    Sub OpenDataCancelledChangesNothing()
        WithForm(Sub(form)
                     Open(form, FlowFile(#1/1/1990#, {12D, 7D}))
                     Answer(Click("Cancel"))
                     form.ToolStripButton4.PerformClick()
                     ' Three rows is one more than the two days loaded, just as 401 is for 400
                     ' days below. Cancel leaves both the rows and the title as they were.
                     Assert.Equal(3, form.DataGridView1.Rows.Count)
                     Assert.Equal("AMn 2.1 - flows", form.Text)
                     Dim held = Path.Combine(NewFolder(), "held.txt")
                     ' The file is held open with no sharing, so the program's read of it fails
                     ' and its message names the file.
                     Using IO.File.Open(held, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                         Open(form, held)
                     End Using
                     Assert.Contains(held, Shown.Last())
                     Assert.Equal(3, form.DataGridView1.Rows.Count)
                     Assert.Equal("AMn 2.1 - flows", form.Text)
                 End Sub)
    End Sub

    <Fact>
    Sub CloseDataEmptiesEverythingAfterYes()
        WithForm(Sub(form)
                     ' Four hundred days of flows from 1 to 9 give a loaded grid and an annual
                     ' result with a graph to be emptied.
                     Open(form, FlowFile(#1/1/1990#, Enumerable.Range(0, 400).Select(Function(d) CDec(d Mod 9 + 1))))
                     form.AnualMinimumValueToolStripMenuItem.PerformClick()
                     Answer(Click("No"))
                     form.CloseDataToolStripMenuItem.PerformClick()
                     ' Answering No leaves all 400 days in place.
                     Assert.Equal(401, form.DataGridView1.Rows.Count)
                     Answer(Click("Yes"))
                     form.ToolStripButton6.PerformClick()
                     ' After Yes only the one extra row is left, the result grid has no columns,
                     ' the graph is hidden and the title drops the file name.
                     Assert.Equal(1, form.DataGridView1.Rows.Count)
                     Assert.Equal(0, form.DataGridView2.Columns.Count)
                     form.ResultGraphToolStripMenuItem.PerformClick()
                     Assert.False(form.Chart1.Visible)
                     Assert.Equal("AMn 2.1", form.Text)
                 End Sub)
    End Sub

    ' Close AMn 2.1 ends the process after Yes, so it runs in a child process of its own.
    <Fact>
    Sub CloseTheProgramEndsTheProcessAfterYes()
        ' The test assembly itself is started under mono, so its entry point in ChildProcess runs
        ' the program. Exit code 0 means the program ended the process itself.
        Dim child = Process.Start(New ProcessStartInfo("mono", """" & GetType(DataTests).Assembly.Location & """") With {.UseShellExecute = False})
        Assert.True(child.WaitForExit(60000), "the program did not end")
        Assert.Equal(0, child.ExitCode)
        WithForm(Sub(form)
                     ' In this process the same question answered No leaves the main window open.
                     Answer(Click("No"))
                     form.ToolStripButton2.PerformClick()
                     Assert.False(form.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Sub SaveResultWritesTheTableAsTabSeparatedText()
        Dim file = Path.Combine(NewFolder(), "result.txt")
        WithForm(Sub(form)
                     Open(form, FlowFile(#1/1/1990#, {12D, 7D, 9D}))
                     form.TotalMinimumValueToolStripMenuItem.PerformClick()
                     Answer(Type(file))
                     form.ToolStripButton5.PerformClick()
                     ' Each cell is written followed by a tab: the header, the value 7, and a last
                     ' line of only a tab for the empty row at the grid's end.
                     Assert.Equal({"Total Min" & vbTab, "7" & vbTab, vbTab}, IO.File.ReadAllLines(file))
                     Assert.Equal("AMn 2.1 - flows", form.Text)
                 End Sub)
    End Sub
End Class
