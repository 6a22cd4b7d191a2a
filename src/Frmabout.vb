'关于
Public Class Frmabout
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_about As New Label
    Friend WithEvents CMD_OK As New Button

    Public Sub New()
        Me.Text = "关于"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 110)
        Lbl_about.SetBounds(12, 12, 276, 50)
        Lbl_about.TextAlign = ContentAlignment.MiddleCenter
        Lbl_about.Text = "宇飞断面之星3.0"
        CMD_OK.SetBounds(110, 70, 80, 26)
        CMD_OK.Text = "确定"
        ' This DialogResult lets the button close a modal dialog with OK without any Click
        ' handler.
        CMD_OK.DialogResult = DialogResult.OK
        Me.Controls.AddRange(New Control() {Lbl_about, CMD_OK})
        ' Enter triggers the same OK close.
        Me.AcceptButton = CMD_OK
    End Sub
End Class
