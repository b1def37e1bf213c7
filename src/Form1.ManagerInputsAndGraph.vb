Imports System.IO 'For Files Control
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Input"

    'Select Input Files
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Under Resume Next a failing step is skipped and the loop goes on with the next file.
        On Error Resume Next
        Dim varRow As Integer
        Dim varParts() As String
        OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt"
        OpenFileDialog1.Title = "AMn"
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        ' The file name stays empty when the dialog is cancelled, so no rows are added.
        If Not OpenFileDialog1.FileName = "" Then
            For Each item As String In OpenFileDialog1.FileNames
                DataGridView5.Rows.Add()
                ' Count - 2 expects the grid to keep an empty new-row entry last, with the added
                ' row just before it.
                varRow = DataGridView5.Rows.Count - 2
                DataGridView5.Rows(varRow).Cells(0).Value = item
                varParts = Split(item, Path.DirectorySeparatorChar)
                ' The output name is "Out_" plus the last path segment, and the folder derivation
                ' below depends on that prefix length.
                DataGridView5.Rows(varRow).Cells(2).Value = "Out_" & varParts(UBound(varParts))
                Dim varOutName As String = DataGridView5.Rows(varRow).Cells(2).Value
                Dim varInPath As String = DataGridView5.Rows(varRow).Cells(0).Value
                ' The folder is cut from the full path by the length of the output name less its
                ' 4-character "Out_" prefix, keeping the trailing path separator. For
                ' "C:\data\a.txt" (13) and "Out_a.txt" (9), 13 - 9 + 4 = 8 gives "C:\data\".
                DataGridView5.Rows(varRow).Cells(1).Value = varInPath.Substring(0, varInPath.Length - varOutName.Length + 4)
                DataGridView5.Rows(varRow).Selected = True
            Next
        End If
        ' The dialog is shared with the cell double-click, so it goes back to single selection.
        OpenFileDialog1.Multiselect = False
    End Sub

    'Select the Input\Output Folders
    Private Sub DataGridView5_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        On Error Resume Next
        Dim varRow As Integer
        varRow = e.RowIndex
        Dim varColumn As Integer
        varColumn = e.ColumnIndex
        If varColumn = 0 Then
            OpenFileDialog1.Title = "AMn"
            OpenFileDialog1.Multiselect = False
            ' Cancel leaves the row as it was.
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            DataGridView5.Rows(varRow).Cells(0).Value = OpenFileDialog1.FileName
            Dim varParts() As String
            varParts = Split(OpenFileDialog1.FileName, Path.DirectorySeparatorChar)
            DataGridView5.Rows(varRow).Cells(2).Value = "Out_" & varParts(UBound(varParts))
            Dim varInPath As String = OpenFileDialog1.FileName
            Dim varOutName As String = DataGridView5.Rows(varRow).Cells(2).Value
            ' Same derivation as in the file picker: path length minus the output name length plus
            ' 4 leaves the folder with its path separator.
            DataGridView5.Rows(varRow).Cells(1).Value = varInPath.Substring(0, varInPath.Length - varOutName.Length + 4)
        ElseIf varColumn = 1 Then
            If DataGridView5.Rows(varRow).Cells(1).Value <> "" Then
                FolderBrowserDialog1.SelectedPath = DataGridView5.Rows(varRow).Cells(1).Value
            End If
            If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim varFolder As String = FolderBrowserDialog1.SelectedPath
            ' The folder always ends with the path separator, matching the folder derived from the
            ' file path.
            DataGridView5.Rows(varRow).Cells(1).Value = varFolder & Path.DirectorySeparatorChar
        End If
        DataGridView5.SelectAll()
        DataGridView5.Select()
    End Sub

#Region "AutoFill the Output Folder"

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        FolderBrowserDialog1.ShowDialog()
        Dim Out_Path As String = FolderBrowserDialog1.SelectedPath
        If Not Out_Path = "" Then
            ' The upper bound Count - 2 leaves out the grid's last row, the empty new-row entry.
            For i As Integer = 0 To DataGridView5.Rows.Count - 2
                DataGridView5.Rows(i).Cells(1).Value = Out_Path & Path.DirectorySeparatorChar
            Next
            DataGridView5.SelectAll()
        End If

    End Sub

#End Region

#Region "AutoFill the Output File Name"

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim Out_File As String = InputBox("Insert the Output File Name.")
        If Not Out_File = "" Then
            ' The upper bound Count - 2 leaves out the grid's last row, as in the folder autofill.
            For i As Integer = 0 To DataGridView5.Rows.Count - 2
                DataGridView5.Rows(i).Cells(2).Value = Out_File
            Next
            DataGridView5.SelectAll()
        End If
    End Sub

#End Region

#Region "Column Invisible or Visible"

    ''' <summary>
    ''' Column 3 holds N, so it is visible only for the N-day choices.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        Select Case ComboBox1.Text
            Case "Annual Minimum Values"
                DataGridView5.Columns(3).Visible = False
            Case "Annual Maximum Values"
                DataGridView5.Columns(3).Visible = False
            Case "Annual Minimum N-day Values"
                DataGridView5.Columns(3).Visible = True
            Case "Annual Maximum N-day Values"
                DataGridView5.Columns(3).Visible = True
            Case "Total Minimum Value"
                DataGridView5.Columns(3).Visible = False
            Case "Total Maximum Value"
                DataGridView5.Columns(3).Visible = False
            Case "Total Minimum N-day Value"
                DataGridView5.Columns(3).Visible = True
            Case "Total Maximum N-day Value"
                DataGridView5.Columns(3).Visible = True
        End Select
    End Sub

#End Region

#Region "AutoFill the N-Number"

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        ' Under Resume Next a non-numeric or cancelled entry leaves n at 0, so the check below
        ' fills nothing.
        Dim n As Decimal = InputBox("Insert the Output File Name.")
        ' An N-day window needs N of at least 2.
        If Not n < 2 Then
            For i As Integer = 0 To DataGridView5.Rows.Count - 2
                DataGridView5.Rows(i).Cells(3).Value = n
            Next
            DataGridView5.SelectAll()
        End If
    End Sub

#End Region

#Region "Save Chart As"

    Private Sub SaveGraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveGraphToolStripMenuItem.Click
        On Error Resume Next
        Dim SaveFileDialog1 = New SaveFileDialog()
        Dim Var_Chart_ext As String
        SaveFileDialog1.Filter = "Windows Bitmap Format (*.bmp)|*.bmp|Windows Metafile Format (*.emf)|*.emf|Graphics Interchange Format (*.gif)|*.gif|Joint Photographic Experts Group Fromat (*.jpeg)|*.jpeg|Portable Network Graphics Format (*.png)|*.png|Tagged Image File Format (*.tiff)|*.tiff"
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.Title = "Save Graph"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        ' Only the extensions listed below, in any case, write a file, and any other extension
        ' saves nothing.
        Var_Chart_ext = Path.GetExtension(SaveFileDialog1.FileName).ToLower
        If Not SaveFileDialog1.FileName = "" Then
            ' Resume Next still reaches the cursor reset below if saving fails.
            Cursor = Cursors.WaitCursor
            Select Case Var_Chart_ext
                Case ".bmp"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Bmp)
                Case ".emf"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Emf)
                Case ".gif"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Gif)
                Case ".jpeg"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Jpeg)
                Case ".png"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Png)
                Case ".tiff"
                    Chart1.SaveImage(SaveFileDialog1.FileName, ChartImageFormat.Tiff)
            End Select
            ' A picture that cannot be written, for example in a folder without write access, is
            ' reported.
            If Err.Number <> 0 Then MsgBox("The graph was not saved: " & Err.Description, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
        End If
        SaveFileDialog1.Dispose()
    End Sub

    Private Sub ToolStripButton25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton25.Click
        ' The toolbar button runs the same save path as the menu item.
        SaveGraphToolStripMenuItem.PerformClick()
    End Sub

#End Region

#Region "Chart Settings"

    Private Sub LinearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinearToolStripMenuItem.Click
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
        ToolStripDropDownButton1.Text = "Y Axis - Linear"
        Cursor = Cursors.Default
    End Sub

    Private Sub LogarithmicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogarithmicToolStripMenuItem.Click
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        ' A logarithmic axis cannot show values at or below zero, so the switch needs an axis
        ' minimum above 0.
        If Chart1.ChartAreas(0).AxisY.Minimum > 0 Then
            Chart1.ChartAreas(0).AxisY.IsLogarithmic = True
            ToolStripDropDownButton1.Text = "Y Axis - Logarithmic"
        Else : MsgBox("To see the chart with logarithmic axis may not contain values equal or less than 0!", MsgBoxStyle.Exclamation)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        GraphSettings.Show()
    End Sub

#End Region

#Region "Decimal Places"

    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
        On Error Resume Next
        Dim m As Integer = InputBox("Insert of the decimal places number. (higher or equal 0 and lower or equal 10)", "Decimal Places Number", "2")
        ' Accepted range is 0 to 10 inclusive, and the label keeps its old value otherwise.
        If m < 0 Or m > 10 Then
            MsgBox("Incorrect number of decimal places.", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ToolStripStatusLabel2.Text = CStr(m)
        End If
    End Sub

    Private Sub ToolStripStatusLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel2.Click
        On Error Resume Next
        Dim m As Integer = InputBox("Insert of the decimal places number. (higher or equal 0 and lower or equal 10)", "Decimal Places Number", "2")
        ' Same 0 to 10 rule as the first decimal-places label.
        If m < 0 Or m > 10 Then
            MsgBox("Incorrect number of decimal places.", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ToolStripStatusLabel2.Text = CStr(m)
        End If
    End Sub

#End Region

#End Region

End Class
