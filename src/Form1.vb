' Loads tab-separated time and outflow pairs from a text file into DataGridView1, and can clear
' every grid or exit the program. The min and max handlers scan the flow column of DataGridView1
' and write a one-cell result into DataGridView2. They then hide the chart and trigger the result
' table menu item so the result is shown. Each handler runs under On Error Resume Next, so a
' failing statement is skipped and the next one runs.
Imports System.IO
Imports System.Drawing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"

    Private Sub OpenDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDataToolStripMenuItem.Click
        On Error Resume Next
        OpenFileDialog1.Filter = "Text document (*.txt)|*.txt"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Open Outflow Data"
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Dim sr As New System.IO.StreamReader(OpenFileDialog1.FileName)
            ' A file that cannot be opened, for example one another program holds, leaves the
            ' loaded data as it was.
            If sr Is Nothing Then Me.Cursor = Cursors.Default : MsgBox(Err.Description, MsgBoxStyle.Critical) : Exit Sub
            Dim text As String = ""
            Dim fields() As String
            Dim time As String
            Dim flow As String
            ' The first line is read and thrown away as a header, and the second line is the first
            ' data row.
            text = sr.ReadLine
            text = sr.ReadLine
            ' Clearing the grid here makes each open replace the earlier data instead of adding to
            ' it.
            DataGridView1.Rows.Clear()
            While (text IsNot Nothing)
                ' Column 0 is the time and column 1 is the flow, and any further tab-separated
                ' fields are ignored.
                fields = text.Split(ControlChars.Tab)
                DataGridView1.Rows.Add()
                time = fields(0)
                ' A line without a tab leaves the flow empty, not the previous row's.
                flow = ""
                flow = fields(1)
                ' Rows.Add inserts ahead of the grid's trailing new row, so Count - 2 is the row
                ' just added.
                DataGridView1.Rows(DataGridView1.Rows.Count - 2).Cells(0).Value = time
                DataGridView1.Rows(DataGridView1.Rows.Count - 2).Cells(1).Value = flow
                text = sr.ReadLine
            End While
            sr.Close()
            Me.Cursor = Cursors.Default
            Me.Text = "AMn 2.1 - " + Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub CloseDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseDataToolStripMenuItem.Click
        On Error Resume Next
        Dim reply As String = MsgBox("Can you really clear all data from aplication?", _
        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
        ' The reply string is compared with vbYes, so any other answer leaves every grid
        ' untouched.
        If reply = vbYes Then
            Me.Text = My.Application.Info.Title + " 1.0"
            DataGridView1.Rows.Clear()
            ' Result handlers rebuild DataGridView2's columns each time, so its columns are
            ' removed rather than its rows.
            DataGridView2.Columns.Clear()
            DataGridView3.Rows.Clear()
            DataGridView4.Rows.Clear()
            DataGridView5.Rows.Clear()
            Me.Text = "AMn 2.1"
            Chart1.Visible = False
        End If
    End Sub

    Private Sub CloseAMn10ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAMn10ToolStripMenuItem.Click
        On Error Resume Next
        Dim reply As String = MsgBox("Can you really close aplication?", _
        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
        ' End stops the program at once, without the form's closing events.
        If reply = vbYes Then
            End
        End If
    End Sub

    Private Sub TotalMinimumValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalMinimumValueToolStripMenuItem.Click
        On Error Resume Next
        Dim min1 As Decimal
        Dim min As Decimal
        ' The first row seeds the minimum, and "* 1" turns the cell text into a number. For flows
        ' 5, 3, 8, the seed is 5, the scan lowers it to 3 and keeps 3 at 8.
        min = DataGridView1.Rows(0).Cells(1).Value * 1
        Dim bef As String
        bef = Me.Text
        Me.Text = "AMn 2.1 - Processing..."
        ' The upper bound Count - 2 stops before the grid's trailing new row, which holds no data.
        For i = 1 To DataGridView1.Rows.Count - 2
            min1 = DataGridView1.Rows(i).Cells(1).Value
            If (min1 < min) Then
                min = min1
            End If
        Next
        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("XX", "Total Min")
        DataGridView2.Rows.Add()
        DataGridView2.Rows(0).Cells(0).Value = min
        Me.Text = bef
        Chart1.Visible = False
        Label2.Text = "No Graph"
        ' PerformClick raises the result table item's Click handler as if the user had chosen it.
        ResultTableToolStripMenuItem.PerformClick()
    End Sub

    Private Sub TotalMaximumValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalMaximumValueToolStripMenuItem.Click
        On Error Resume Next
        Dim max1 As Decimal
        Dim max As Decimal
        ' This mirrors the minimum handler with the comparison reversed. For flows 5, 3, 8, the
        ' maximum starts at 5 and ends at 8.
        max = DataGridView1.Rows(0).Cells(1).Value * 1
        Dim bef As String
        bef = Me.Text
        Me.Text = "AMn 2.1 - Processing..."
        For i = 1 To DataGridView1.Rows.Count - 2
            max1 = DataGridView1.Rows(i).Cells(1).Value
            If (max1 > max) Then
                max = max1
            End If
        Next
        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("XX", "Total Max")
        DataGridView2.Rows.Add()
        DataGridView2.Rows(0).Cells(0).Value = max
        Me.Text = bef
        Chart1.Visible = False
        Label2.Text = "No Graph"
        ResultTableToolStripMenuItem.PerformClick()
    End Sub

#End Region

End Class
