' Started as a child process by the close-program test: it runs the program's own start, then
' presses Close AMn 2.1 and answers Yes. The program's End ends the process; if it does not, this
' exits with 3 once the main window has closed.
Module ChildProcess
    Sub Main(args As String())
        Dim timer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim form = Application.OpenForms.OfType(Of AMn.Form1)().FirstOrDefault()
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   Ui.StartAnswering()
                                   Ui.Answer(Ui.Click("Yes"))
                                   form.CloseAMn10ToolStripMenuItem.PerformClick()
                                   form.Close()
                               End Sub
        timer.Start()
        AMn.My.MyApplication.Main(args)
        Environment.Exit(3)
    End Sub
End Module
