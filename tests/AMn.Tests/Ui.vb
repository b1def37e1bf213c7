' Drives the program's own Form1 (its default instance, as the start makes it) on a thread of its
' own, and answers the dialogs it opens from a WinForms Timer, as a person would.
Friend Module Ui
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New List(Of Form)
    ' The text of every dialog that opened: a message box's message, an input box's prompt, a caption.
    Friend ReadOnly Shown As New List(Of String)

    Sub WithForm(body As Action(Of AMn.Form1))
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Dim form = AMn.My.MyProject.Forms.Form1
                                     Dim timer = StartAnswering()
                                     Try
                                         form.Show()
                                         body(form)
                                         Assert.True(Answers.Count = 0, "a dialog that was to be answered did not open")
                                     Catch ex As Exception
                                         failure = ex
                                     Finally
                                         timer.Dispose()
                                         AMn.My.MyProject.Forms.Form1 = Nothing
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(60000), "the form did not finish in time")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Answers the dialogs that open next on this thread, one action each, in order. A dialog with
    ' no answer left is cancelled.
    Friend Function StartAnswering() As Windows.Forms.Timer
        Answers.Clear()
        Answered.Clear()
        Shown.Clear()
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f))
                                   If dialog Is Nothing Then Return
                                   Answered.Add(dialog)
                                   AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible Then Answered.Remove(dialog)
                                   Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   Dim label = All(dialog).OfType(Of Label)().FirstOrDefault()
                                   Shown.Add(If(message IsNot Nothing, CStr(message.GetValue(dialog)), If(label IsNot Nothing, label.Text, dialog.Text)))
                                   Try
                                       If Answers.Count > 0 Then Answers.Dequeue()(dialog) Else dialog.Close()
                                   Catch ex As Exception
                                       Shown.Add("no answer fits: " & ex.Message)
                                       dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
        Return timer
    End Function

    Sub Answer(ParamArray actions() As Action(Of Form))
        For Each a In actions
            Answers.Enqueue(a)
        Next
    End Sub

    ' Presses the dialog's button of that text.
    Function Click(text As String) As Action(Of Form)
        Return Sub(dialog) All(dialog).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Function

    ' Types into an input box, or into a file dialog's file name, and presses its first button
    ' that accepts: OK, Open or Save.
    Function Type(text As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim box = All(dialog).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   box.Text = text
                   All(dialog).OfType(Of Button)().First(Function(b) b.Text = "OK" OrElse b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub
    End Function

    Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ' A flow file: a header, then one "date<TAB>flow" row a day from startDate.
    Function FlowFile(startDate As Date, flows As IEnumerable(Of Decimal)) As String
        Dim file = Path.Combine(NewFolder(), "flows.txt")
        Dim rows = flows.Select(Function(q, d) startDate.AddDays(d).ToString("yyyy-MM-dd") & vbTab & q.ToString())
        IO.File.WriteAllLines(file, {"Date" & vbTab & "Q"}.Concat(rows))
        Return file
    End Function

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "amn-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' Opens a file through Menu > Open Data, as the user does: into its folder, then its name
    ' picked from the dialog's list, which a worker thread fills.
    Sub Open(form As AMn.Form1, file As String)
        Answer(Sub(dialog)
                   Type(Path.GetDirectoryName(file))(dialog)
                   Dim list = All(dialog).OfType(Of ListView)().Single(), listed As ListViewItem = Nothing
                   Dim giveUp = Date.Now.AddSeconds(10)
                   Do While listed Is Nothing AndAlso Date.Now < giveUp
                       Application.DoEvents()
                       listed = list.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(item) item.Text = Path.GetFileName(file))
                   Loop
                   listed.Selected = True
                   Click("Open")(dialog)
               End Sub)
        form.OpenDataToolStripMenuItem.PerformClick()
    End Sub

    ' The Result Table as text: the header row, then each row's cells, tab-separated.
    Function Table(grid As DataGridView) As String()
        Dim header = String.Join(vbTab, grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value))))
        Return {header}.Concat(rows).ToArray()
    End Function
End Module
