' Jobs 21 and 22: the Calculation Manager's batch list, and the batch run.
Public Class ManagerTests

    ' Picks files in the open dialog as a person does: into their folder, then their names.
    Private Shared Function Pick(folder As String, ParamArray names() As String) As Action(Of Form)
        Return Sub(dialog)
                   Type(folder)(dialog)
                   Type(String.Join(" ", names.Select(Function(n) """" & n & """")))(dialog)
               End Sub
    End Function

    ' Chooses a folder in the folder browser and presses OK.
    Private Shared Function Choose(form As AMn.Form1, folder As String) As Action(Of Form)
        Return Sub(dialog)
                   form.FolderBrowserDialog1.SelectedPath = folder
                   Click("OK")(dialog)
               End Sub
    End Function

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
                     Assert.Equal({folder & sep & "a.txt" & vbTab & folder & sep & vbTab & "Out_a.txt" & vbTab,
                                   folder & sep & "b.txt" & vbTab & folder & sep & vbTab & "Out_b.txt" & vbTab}, Table(form.DataGridView5).Skip(1))
                     Answer(Choose(form, outDir), Type("result.txt"), Type("7"))
                     form.Button3.PerformClick()
                     form.Button4.PerformClick()
                     form.Button5.PerformClick()
                     Assert.All(Table(form.DataGridView5).Skip(1), Sub(row) Assert.EndsWith(vbTab & outDir & sep & vbTab & "result.txt" & vbTab & "7", row))
                 End Sub)
    End Sub

    <Fact>
    Sub DoubleClickChangesTheInputOrFolderCell()
        Dim folder = Inputs("a.txt", "c.txt"), outDir = NewFolder()
        Dim sep = Path.DirectorySeparatorChar
        Dim doubleClick = Sub(grid As DataGridView, column As Integer) GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, 0)})
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt"), Type(Path.Combine(folder, "c.txt")), Choose(form, outDir))
                     form.Button1.PerformClick()
                     doubleClick(form.DataGridView5, 0)
                     Assert.Equal(folder & sep & "c.txt" & vbTab & folder & sep & vbTab & "Out_c.txt" & vbTab, Table(form.DataGridView5)(1))
                     doubleClick(form.DataGridView5, 1)
                     Assert.Equal(outDir & sep, form.DataGridView5.Rows(0).Cells(1).Value)
                 End Sub)
    End Sub

    <Fact>
    Sub NColumnShowsOnlyForNdayCalculations()
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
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
                     Answer(Click("Yes"), Click("OK"))
                     form.Button2.PerformClick()
                     For Each name In {"a.txt", "b.txt"}
                         Assert.Equal({"Annual Maximum Values", "Input File: " & Path.Combine(folder, name), "Year" & vbTab & "Max Value" & vbTab, "1990" & vbTab & "9" & vbTab, vbTab & vbTab},
                                      File.ReadAllLines(Path.Combine(folder, "Out_" & name)))
                     Next
                     Assert.Equal("2 Input Files From 2", form.Label4.Text)
                     Assert.Equal("Calculation completed.", Shown.Last())
                     Assert.Equal("AMn 2.1", form.Text)
                 End Sub)
    End Sub

    ' The N-day calculations name N in the header and read it from the row.
    <Fact>
    Sub BatchHeaderOfAnNdayCalculationNamesN()
        Dim folder = Inputs("a.txt")
        WithForm(Sub(form)
                     form.ToolStripButton3.PerformClick()
                     Answer(Pick(folder, "a.txt"), Type("2"), Click("Yes"), Click("OK"))
                     form.Button1.PerformClick()
                     form.Button5.PerformClick()
                     form.ComboBox1.SelectedItem = "Total Minimum N-day Value"
                     form.Button2.PerformClick()
                     Assert.Equal({"Total Minimum N-day Value", "Input File: " & Path.Combine(folder, "a.txt"), "N: 2 Days", "Date Start" & vbTab & "Date End" & vbTab & "AMn" & vbTab & "Min" & vbTab & "Max" & vbTab,
                                   "1990-01-01" & vbTab & "1990-01-02" & vbTab & 6.5D.ToString() & vbTab & "4" & vbTab & "9" & vbTab, vbTab & vbTab & vbTab & vbTab & vbTab},
                                  File.ReadAllLines(Path.Combine(folder, "Out_a.txt")))
                 End Sub)
    End Sub
End Class
