'颜色选择：只提供 GETCAD_COLOR 能转换为CAD颜色号的颜色，选中的颜色值存入 COLOR_ID
Public Class frm_color
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim names() As String = {"红", "黄", "绿", "青", "蓝", "洋红", "白", "灰", "深灰"}
        Dim argbs() As Integer = {-65536, -256, -16744448, -16711681, -16776961, -65281, -1, -5395027, -10790053}
        Me.Text = "颜色"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(3 * 64 + 16, 3 * 40 + 16)
        For i As Integer = 0 To names.Length - 1
            Dim cmd As New Button
            ' This lays the buttons out in three columns of three. For example, i = 4 gives column
            ' 1 and row 1, at (72, 48).
            cmd.SetBounds(8 + (i Mod 3) * 64, 8 + (i \ 3) * 40, 60, 36)
            cmd.Text = names(i)
            cmd.BackColor = Color.FromArgb(argbs(i))
            ' The buttons at indexes 4 and 8 get white text and the rest get black.
            cmd.ForeColor = If(i = 4 Or i = 8, Color.White, Color.Black)
            ' The Tag holds the same integer used for BackColor, so Color_Click can read it back.
            cmd.Tag = argbs(i)
            AddHandler cmd.Click, AddressOf Color_Click
            Me.Controls.Add(cmd)
        Next
    End Sub

    Private Sub Color_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Tag is an Object boxing that Integer, and CType unboxes it into COLOR_ID.
        COLOR_ID = CType(sender, Button).Tag
        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
