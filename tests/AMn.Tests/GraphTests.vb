' The views, and the graph's tools.
Public Class GraphTests

    Private Shared Sub AnnualMinimum(form As AMn.Form1)
        ' Flows of 20 + (7d Mod 45) lie between 20 and 64, all above zero, so the logarithmic Y
        ' axis can be switched on for this result.
        Open(form, FlowFile(#1/1/1990#, Enumerable.Range(0, 1096).Select(Function(d) CDec(20 + (d * 7) Mod 45))))
        form.AnualMinimumValueToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Sub SwitchViewMarksOnlyTheCurrentView()
        WithForm(Sub(form)
                     ' A view's menu item and toolbar button are checked together. The Y axis
                     ' drop-down and ToolStripButton25 are available only while the graph view,
                     ' tab index 2, is shown.
                     form.ToolStripButton9.PerformClick()
                     Assert.Equal(2, form.TabControl1.SelectedIndex)
                     Assert.True(form.ResultGraphToolStripMenuItem.Checked AndAlso form.ToolStripButton9.Checked)
                     Assert.False(form.InputDataToolStripMenuItem.Checked OrElse form.ToolStripButton7.Checked)
                     Assert.True(form.ToolStripDropDownButton1.Available AndAlso form.ToolStripButton25.Available)
                     form.CalculationManagerToolStripMenuItem.PerformClick()
                     ' Tab 3 is the calculation manager.
                     Assert.Equal(3, form.TabControl1.SelectedIndex)
                     Assert.True(form.ToolStripButton3.Checked)
                     Assert.False(form.ResultGraphToolStripMenuItem.Checked OrElse form.ToolStripButton9.Checked)
                     Assert.False(form.ToolStripDropDownButton1.Available OrElse form.ToolStripButton25.Available)
                     form.ToolStripButton8.PerformClick()
                     ' Tab 1 is the result table and tab 0 is the input data; each switch unchecks
                     ' the other views.
                     Assert.True(form.TabControl1.SelectedIndex = 1 AndAlso form.ResultTableToolStripMenuItem.Checked AndAlso form.ToolStripButton8.Checked)
                     form.ToolStripButton7.PerformClick()
                     Assert.True(form.TabControl1.SelectedIndex = 0 AndAlso form.InputDataToolStripMenuItem.Checked AndAlso form.ToolStripButton7.Checked)
                     Assert.False(form.ResultTableToolStripMenuItem.Checked OrElse form.ToolStripButton8.Checked)
                 End Sub)
    End Sub

    <Fact>
    Sub SaveGraphWritesThePicture()
        Dim file = Path.Combine(NewFolder(), "graph.png")
        WithForm(Sub(form)
                     AnnualMinimum(form)
                     form.ResultGraphToolStripMenuItem.PerformClick()
                     Answer(Type(file))
                     form.ToolStripButton25.PerformClick()
                     ' The saved picture has the chart's own size.
                     Using picture = Image.FromFile(file)
                         Assert.Equal(form.Chart1.Size, picture.Size)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Sub YAxisScaleSwitchesAndRefusesLogarithmicFromZero()
        WithForm(Sub(form)
                     ' With no data loaded, switching to logarithmic is refused with one message,
                     ' and the axis stays linear.
                     Answer(Click("OK"))
                     form.LogarithmicToolStripMenuItem.PerformClick()
                     Assert.Equal("To see the chart with logarithmic axis may not contain values equal or less than 0!", Shown.Single())
                     Assert.False(form.Chart1.ChartAreas(0).AxisY.IsLogarithmic)
                     AnnualMinimum(form)
                     ' After an annual minimum over positive flows, the same item switches the
                     ' axis, and the drop-down's text names the scale.
                     form.LogarithmicToolStripMenuItem.PerformClick()
                     Assert.True(form.Chart1.ChartAreas(0).AxisY.IsLogarithmic)
                     Assert.Equal("Y Axis - Logarithmic", form.ToolStripDropDownButton1.Text)
                     form.LinearToolStripMenuItem.PerformClick()
                     Assert.False(form.Chart1.ChartAreas(0).AxisY.IsLogarithmic)
                     Assert.Equal("Y Axis - Linear", form.ToolStripDropDownButton1.Text)
                 End Sub)
    End Sub

    <Fact>
    Sub GraphSettingsEditTheRunningChart()
        WithForm(Sub(form)
                     form.SettingsToolStripMenuItem.PerformClick()
                     ' The settings window is found among the open forms, and its grid edits the
                     ' very Chart1 instance of the form under test. Closing it leaves no extra
                     ' window open for the tests that follow.
                     Dim settings = Application.OpenForms.OfType(Of AMn.GraphSettings)().Single()
                     Assert.Same(form.Chart1, settings.PropertyGrid1.SelectedObject)
                     settings.Close()
                 End Sub)
    End Sub
End Class
