Public Class Form2

    ' The About window shows the title, version and description set for the assembly.
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        Label1.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString(2)
        Label2.Text = My.Application.Info.Description
    End Sub

End Class
