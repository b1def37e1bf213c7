' Decimal places, the user's manual and the About window.
Public Class HelpTests

    <Fact>
    Sub DecimalPlacesRoundTheNdayAverage()
        WithForm(Sub(form)
                     Open(form, FlowFile(#1/1/1990#, {1D, 2D, 2D, 9D}))
                     ' The first answer goes to the decimal-places box opened by the status label
                     ' and the second to the calculation's N prompt. The answer that Open queued
                     ' was already used on the open dialog.
                     Answer(Type("4"), Type("3"))
                     form.ToolStripStatusLabel1.PerformClick()
                     form.TotalMinimumNdayValueToolStripMenuItem.PerformClick()
                     Assert.Equal("4", form.ToolStripStatusLabel2.Text)
                     ' With N = 3 the windows over 1, 2, 2, 9 average 5/3 and 13/3, so the minimum
                     ' is 5/3, shown to four places as 1.6667.
                     Assert.Equal(1.6667D, form.DataGridView2.Rows(0).Cells(2).Value)
                 End Sub)
    End Sub

    <Fact>
    Sub DecimalPlacesOutsideZeroToTenAreRefused()
        WithForm(Sub(form)
                     ' Each refused value brings a message box, so the answers alternate: input,
                     ' OK, input, OK. Shown then holds prompt, message, prompt, message, which
                     ' puts the messages at indexes 1 and 3.
                     Answer(Type("11"), Click("OK"), Type("-1"), Click("OK"))
                     form.ToolStripStatusLabel2.PerformClick()
                     form.ToolStripStatusLabel1.PerformClick()
                     Assert.Equal({"Incorrect number of decimal places.", "Incorrect number of decimal places."}, {Shown(1), Shown(3)})
                     ' Neither value was taken, so the places stay at the starting 2.
                     Assert.Equal("2", form.ToolStripStatusLabel2.Text)
                 End Sub)
    End Sub

    ' The manual is opened from beside AMn.exe; without it, a message names the path.
    <Fact>
    Sub UsersManualMissingShowsAMessage()
        Dim manual = Path.Combine(Path.GetDirectoryName(GetType(AMn.Form1).Assembly.Location), "AMn 2.1 - User's Manual.pdf")
        ' Deleting a leftover .away copy first keeps the Move from failing on an existing target.
        File.Delete(manual & ".away")
        File.Move(manual, manual & ".away")
        Try
            WithForm(Sub(form)
                         Answer(Click("OK"))
                         form.ToolStripButton1.PerformClick()
                         Assert.Equal("The user manual PDF file (" & manual & ") is not exist.", Shown.Single())
                     End Sub)
        Finally
            ' Moving the manual back in Finally keeps a failed assertion from leaving the next
            ' tests without it.
            File.Move(manual & ".away", manual)
        End Try
    End Sub

    <Fact>
    Sub AboutShowsTheProgramAndVersion()
        Dim about As Form = Nothing, text As String = Nothing
        WithForm(Sub(form)
                     Answer(Sub(dialog)
                                about = dialog
                                ' The texts are read inside the answer while the dialog is still
                                ' open, so the joined string starts with its first control's text.
                                text = String.Join("|", All(dialog).Select(Function(c) c.Text))
                                Click("OK")(dialog)
                            End Sub)
                     form.AboutAMn10ToolStripMenuItem.PerformClick()
                     Assert.IsType(Of AMn.Form2)(about)
                     Assert.StartsWith("AMn 2.1|", text)
                     Assert.False(about.Visible)
                 End Sub)
    End Sub
End Class
