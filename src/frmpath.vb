'对话框：选择断面原始数据的保存路径
Public Class frmpath
    Inherits System.Windows.Forms.Form

    Friend WithEvents TXT_PATH As New TextBox
    Friend WithEvents CMD_BROWSE As New Button
    Friend WithEvents CMD_OK As New Button
    Friend WithEvents CMD_CANCEL As New Button

    Public Sub New()
        Me.Text = "对话框"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 90)
        TXT_PATH.SetBounds(12, 14, 290, 21)
        CMD_BROWSE.SetBounds(310, 12, 78, 24)
        CMD_BROWSE.Text = "浏览"
        CMD_OK.SetBounds(220, 52, 78, 26)
        CMD_OK.Text = "确定"
        CMD_CANCEL.SetBounds(310, 52, 78, 26)
        CMD_CANCEL.Text = "取消"
        Me.Controls.AddRange(New Control() {TXT_PATH, CMD_BROWSE, CMD_OK, CMD_CANCEL})
        ' Enter acts as OK and Escape acts as Cancel, and each runs its button's Click handler.
        Me.AcceptButton = CMD_OK
        Me.CancelButton = CMD_CANCEL
    End Sub

    Private Sub CMD_BROWSE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CMD_BROWSE.Click
        Using dlg As New FolderBrowserDialog
            ' Browsing starts from whatever is already typed in the box.
            dlg.SelectedPath = TXT_PATH.Text
            ' Cancelling the folder dialog leaves the typed path unchanged.
            If dlg.ShowDialog() = DialogResult.OK Then TXT_PATH.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub CMD_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CMD_OK.Click
        SAVE_PATH = TXT_PATH.Text
        ' A separator is appended so callers can add a file name directly. For example, D:\data
        ' becomes D:\data\.
        If Not SAVE_PATH.EndsWith(Path.DirectorySeparatorChar) Then SAVE_PATH = SAVE_PATH & Path.DirectorySeparatorChar
        ' The caller reads save_yes to decide whether to save. Closing with the title-bar button
        ' runs neither handler, so save_yes keeps its earlier value.
        save_yes = True
        Me.Close()
    End Sub

    Private Sub CMD_CANCEL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CMD_CANCEL.Click
        save_yes = False
        Me.Close()
    End Sub
End Class
