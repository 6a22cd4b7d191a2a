'断面原始数据导入EXCEL：每行一行，每个逗号分隔的值一个单元格
Public Class Frm_excel
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_file As New Label
    Friend WithEvents CMD_FILE As New Button
    Friend WithEvents CMD_EXCEL As New Button
    Friend WithEvents OpenFileDialog_dm As New OpenFileDialog

    Public Sub New()
        Me.Text = "断面数据导入EXCEL"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 90)
        Lbl_file.SetBounds(12, 14, 376, 21)
        CMD_FILE.SetBounds(120, 52, 120, 26)
        CMD_FILE.Text = "选择数据文件"
        CMD_EXCEL.SetBounds(268, 52, 120, 26)
        CMD_EXCEL.Text = "导入EXCEL"
        Me.Controls.AddRange(New Control() {Lbl_file, CMD_FILE, CMD_EXCEL})
    End Sub

    Private Sub CMD_FILE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CMD_FILE.Click
        ' Clearing FileName first means a cancelled dialog leaves it empty. The label then becomes
        ' empty too, and CMD_EXCEL_Click stops at its first check.
        OpenFileDialog_dm.FileName = ""
        OpenFileDialog_dm.Title = "选择断面原始数据文件"
        OpenFileDialog_dm.Filter = "断面原始数据文件(*.dm)|*.dm"
        OpenFileDialog_dm.ShowDialog()
        Lbl_file.Text = OpenFileDialog_dm.FileName
    End Sub

    Private Sub CMD_EXCEL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CMD_EXCEL.Click
        If Lbl_file.Text = "" Then Exit Sub
        ' The object is late-bound, so every member call below is resolved at run time.
        ' CreateObject starts a new Excel instance on each click.
        Dim xlApp As Object = CreateObject("Excel.Application")
        Dim xlSheet As Object = xlApp.Workbooks.Add().Worksheets(1)
        Dim lines() As String = File.ReadAllLines(Lbl_file.Text, System.Text.Encoding.Default)
        For r As Integer = 0 To lines.Length - 1
            ' Each comma-separated field goes in its own cell as text. For example, "1.5,20.3"
            ' fills A and B, and a trailing comma adds one empty cell.
            Dim values() As String = lines(r).Split(","c)
            For c As Integer = 0 To values.Length - 1
                ' Excel rows and columns start at 1, so array index 0 maps to cell (1, 1).
                xlSheet.Cells(r + 1, c + 1).Value = values(c)
            Next
        Next
        ' Excel is shown only after every row is filled. The workbook is left open and unsaved.
        xlApp.Visible = True
    End Sub
End Class
