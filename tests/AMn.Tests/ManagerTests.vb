' The Calculation Manager's batch list, and the batch run.
Public Class ManagerTests

    ' Picks files in the open dialog as a person does: into their folder, then their names.
    Private Shared Function Pick(folder As String, ParamArray names() As String) As Action(Of Form)
        ' Typing the folder first moves the dialog into it. The second Type quotes each name and
        ' joins them with spaces, e.g. "a.txt" "b.txt", so several files are picked at once.
        Return Sub(dialog)
                   Type(folder)(dialog)
                   Type(String.Join(" ", names.Select(Function(n) """" & n & """")))(dialog)
               End Sub
    End Function

    ' Chooses a folder in the folder browser and presses OK.
    Private Shared Function Choose(form As AMn.Form1, folder As String) As Action(Of Form)
        ' The folder browser's tree is not driven; instead the path is set on the form's own
        ' dialog component before OK, so the form reads it as the choice.
        Return Sub(dialog)
                   form.FolderBrowserDialog1.SelectedPath = folder
                   Click("OK")(dialog)
               End Sub
    End Function

    ''' <summary>
    ''' Each file gets the same three days of 1990 with flows 4, 9 and 6, so every calculation on
    ''' them sees one year and a maximum of 9.
    ''' </summary>
    Private Shared Function Inputs(ParamArray names() As String) As String
        Dim folder = NewFolder()
        For Each name In names
            File.WriteAllLines(Path.Combine(folder, name), {"Date" & vbTab & "Q", "1990-01-01" & vbTab & "4", "1990-01-02" & vbTab & "9", "1990-01-03" & vbTab & "6"})
        Next
        Return folder
    End Function

    <Fact>
    Sub BuildTheBatchListWithTheButtons()
        Dim folder = Inputs("a.txt", "b.txt"), outDir = NewFolder()
        Dim sep = Path.DirectorySeparatorChar
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt", "b.txt"))
                     form.Button1.PerformClick()
                     ' Each added row holds the input path, its folder with a trailing separator,
                     ' Out_ plus the name, and an empty N. Skip(1) drops the header row that Table
                     ' puts first.
                     Assert.Equal({folder & sep & "a.txt" & vbTab & folder & sep & vbTab & "Out_a.txt" & vbTab,
                                   folder & sep & "b.txt" & vbTab & folder & sep & vbTab & "Out_b.txt" & vbTab}, Table(form.DataGridView5).Skip(1))
                     ' The three answers go, in order, to the three buttons clicked below: the
                     ' folder browser, the output name box and the N box. The assertion shows each
                     ' is applied to every row.
                     Answer(Choose(form, outDir), Type("result.txt"), Type("7"))
                     form.Button3.PerformClick()
                     form.Button4.PerformClick()
                     form.Button5.PerformClick()
                     Assert.All(Table(form.DataGridView5).Skip(1), Sub(row) Assert.EndsWith(vbTab & outDir & sep & vbTab & "result.txt" & vbTab & "7", row))
                 End Sub)
    End Sub

    ' A dialog cancelled leaves the row as it was.
    <Fact>
    Sub DoubleClickChangesTheInputOrFolderCell()
        Dim folder = Inputs("a.txt", "b.txt", "c.txt"), outDir = NewFolder()
        Dim sep = Path.DirectorySeparatorChar
        ' Under Mono a double-click also starts the cell's edit; the edit ends after the handler.
        Dim doubleClick = Sub(grid As DataGridView, row As Integer, column As Integer)
                              ' Making the cell current and starting its edit reproduces what Mono
                              ' does on a real double-click, so the handler runs in the same
                              ' state.
                              grid.CurrentCell = grid.Rows(row).Cells(column)
                              grid.BeginEdit(False)
                              ' OnCellDoubleClick is protected, so it is called by reflection to
                              ' raise CellDoubleClick without a mouse.
                              GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
                              ' Ending the edit after the handler follows Mono's order and commits
                              ' whatever the handler wrote into the cell.
                              grid.EndEdit()
                          End Sub
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt", "b.txt"))
                     form.Button1.PerformClick()
                     Dim listed = Table(form.DataGridView5)
                     ' No answers are queued, so Ui cancels every dialog these double-clicks open,
                     ' and the table must come back unchanged.
                     For Each cell In {(0, 0), (1, 0), (0, 1)}
                         doubleClick(form.DataGridView5, cell.Item1, cell.Item2)
                     Next
                     Assert.Equal(listed, Table(form.DataGridView5))
                     Answer(Type(Path.Combine(folder, "c.txt")), Choose(form, outDir))
                     doubleClick(form.DataGridView5, 0, 0)
                     ' Choosing c.txt in row 0 also resets that row's folder and output name to
                     ' c's. Index 1 is row 0 because the header comes first.
                     Assert.Equal(folder & sep & "c.txt" & vbTab & folder & sep & vbTab & "Out_c.txt" & vbTab, Table(form.DataGridView5)(1))
                     doubleClick(form.DataGridView5, 0, 1)
                     ' The folder cell's double-click changes only the folder, which is stored
                     ' with a trailing separator.
                     Assert.Equal(outDir & sep, form.DataGridView5.Rows(0).Cells(1).Value)
                 End Sub)
    End Sub

    <Fact>
    Sub NColumnShowsOnlyForNdayCalculations()
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     ' Where is lazy, so the selections and visibility checks run only when
                     ' ToArray is called in the assertion below.
                     Dim shown = form.ComboBox1.Items.Cast(Of String)().Where(Function(item)
                                                                                   form.ComboBox1.SelectedItem = item
                                                                                   Return form.Column12.Visible
                                                                               End Function)
                     Assert.Equal({"Annual Minimum N-day Values", "Annual Maximum N-day Values", "Total Minimum N-day Value", "Total Maximum N-day Value"}, shown.ToArray())
                 End Sub)
    End Sub

    <Fact>
    Sub RunTheBatchWritesOneFileARow()
        Dim folder = Inputs("a.txt", "b.txt")
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt", "b.txt"))
                     form.Button1.PerformClick()
                     form.ComboBox1.SelectedItem = "Annual Maximum Values"
                     ' Yes confirms the run and OK closes the completion message, which is the
                     ' last entry in Shown.
                     Answer(Click("Yes"), Click("OK"))
                     form.Button2.PerformClick()
                     For Each name In {"a.txt", "b.txt"}
                         ' Both rows hold the same three days, so each output has the single year
                         ' 1990 with maximum 9, and ends with a line of two tabs.
                         Assert.Equal({"Annual Maximum Values", "Input File: " & Path.Combine(folder, name), "Year" & vbTab & "Max Value" & vbTab, "1990" & vbTab & "9" & vbTab, vbTab & vbTab},
                                      File.ReadAllLines(Path.Combine(folder, "Out_" & name)))
                     Next
                     Assert.Equal("2 Input Files From 2", form.Label4.Text)
                     Assert.False(form.Label4.Bounds.IntersectsWith(form.DataGridView5.Bounds), "the file count lies under the list")
                     Assert.True(form.TabPage4.ClientRectangle.Contains(form.Label4.Bounds))
                     Assert.Equal("Calculation completed.", Shown.Last())
                     Assert.Equal("AMn 2.1", form.Text)
                 End Sub)
    End Sub

    ' An input that cannot be read, or an output that cannot be written, is named at the end;
    ' the other files are still done.
    <Fact>
    Sub RunTheBatchNamesTheFilesNotDone()
        Dim folder = Inputs("a.txt", "b.txt", "c.txt")
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt", "b.txt", "c.txt"))
                     form.Button1.PerformClick()
                     form.ComboBox1.SelectedItem = "Total Maximum Value"
                     ' Row 0's output folder does not exist, so a.txt cannot be written. Deleting
                     ' b.txt makes its input unreadable, which leaves only c.txt to be done.
                     form.DataGridView5.Rows(0).Cells(1).Value = Path.Combine(folder, "missing") & Path.DirectorySeparatorChar
                     File.Delete(Path.Combine(folder, "b.txt"))
                     Answer(Click("Yes"), Click("OK"))
                     form.Button2.PerformClick()
                     ' The files not done are listed in row order, each on its own line after a
                     ' CRLF.
                     Assert.Equal("Calculation completed, except for these input files:" & vbCrLf & Path.Combine(folder, "a.txt") & vbCrLf & Path.Combine(folder, "b.txt"), Shown.Last())
                     ' Only c.txt's output exists, since a's target folder is missing and b had no
                     ' input.
                     Assert.Equal({"Out_c.txt"}, Directory.GetFiles(folder, "Out_*").Select(Function(f) Path.GetFileName(f)))
                 End Sub)
    End Sub

    ' Each calculation writes its name, the input file, N for the N-day ones, then its table.
    <Fact>
    Sub EachBatchCalculationWritesItsHeaderAndTable()
        Dim folder = NewFolder(), input = Path.Combine(folder, "a.txt"), output = Path.Combine(folder, "Out_a.txt")
        ' The five days cross a year end, so the yearly calculations have two years. N = 2 windows
        ' count for the year of their start date, so the window from 12-31 to 01-01, averaging
        ' 7.5, belongs to 1990.
        File.WriteAllLines(input, {"Date" & vbTab & "Q", "1990-12-30" & vbTab & "4", "1990-12-31" & vbTab & "9", "1991-01-01" & vbTab & "6", "1991-01-02" & vbTab & "2", "1991-01-03" & vbTab & "8"})
        Dim n = "N: 2 Days"
        Dim expected As New Dictionary(Of String, String()) From {
            {"Annual Minimum Values", {"Year|Min Value", "1990|4", "1991|2"}},
            {"Annual Maximum Values", {"Year|Max Value", "1990|9", "1991|8"}},
            {"Annual Minimum N-day Values", {n, "Year|AMn|Date Start|Date End|Min|Max", "1990|" & 6.5D & "|1990-12-30|1990-12-31|4|9", "1991|4|1991-01-01|1991-01-02|2|6"}},
            {"Annual Maximum N-day Values", {n, "Year|AMn|Date Start|Date End|Min|Max", "1990|" & 7.5D & "|1990-12-31|1991-01-01|6|9", "1991|5|1991-01-02|1991-01-03|2|8"}},
            {"Total Minimum Value", {"Total Min", "2"}},
            {"Total Maximum Value", {"Total Max", "9"}},
            {"Total Minimum N-day Value", {n, "Date Start|Date End|AMn|Min|Max", "1991-01-01|1991-01-02|4|2|6"}},
            {"Total Maximum N-day Value", {n, "Date Start|Date End|AMn|Min|Max", "1990-12-31|1991-01-01|" & 7.5D & "|6|9"}}}
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     ' Button1 takes the file pick and Button5 takes N = 2. The same single row
                     ' then serves every calculation in the loop.
                     Answer(Pick(folder, "a.txt"), Type("2"))
                     form.Button1.PerformClick()
                     form.Button5.PerformClick()
                     For Each calculation In expected.Keys
                         form.ComboBox1.SelectedItem = calculation
                         ' Each run needs its own Yes and OK and rewrites Out_a.txt, so the file
                         ' is read again after every run.
                         Answer(Click("Yes"), Click("OK"))
                         form.Button2.PerformClick()
                         Dim lines = File.ReadAllLines(output)
                         ' Table rows are expected tab-separated with a trailing tab, while the N
                         ' line is expected exactly as written.
                         Dim table = expected(calculation).Select(Function(l) If(l = n, l, l.Replace("|", vbTab) & vbTab))
                         ' The final line, the row of tabs that ends each output, is left out of
                         ' the comparison.
                         Assert.Equal({calculation, "Input File: " & input}.Concat(table), lines.Take(lines.Length - 1))
                     Next
                 End Sub)
    End Sub
End Class
