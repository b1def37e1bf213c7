Public Class GraphSettings

    ' The grid edits the running main form's chart, so a change shows on the graph at once.
    Private Sub GraphSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PropertyGrid1.SelectedObject = Form1.Chart1
    End Sub

End Class
