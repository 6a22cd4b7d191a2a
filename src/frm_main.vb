'启动画面：显示软件名称，约两秒后或单击时自行关闭
Public Class frm_main
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_title As New Label
    Friend WithEvents Tmr_close As New Timer

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 120)
        Me.Text = "宇飞断面之星3.0"
        With Lbl_title
            .Dock = DockStyle.Fill
            .Font = New Font("宋体", 14.0!)
            .TextAlign = ContentAlignment.MiddleCenter
            .Text = "【宇飞断面之星V3.0】-示例软件开发组"
        End With
        Me.Controls.Add(Lbl_title)
        ' The 2000 ms countdown starts in the Shown handler, so it runs only once the splash is
        ' visible.
        Tmr_close.Interval = 2000
    End Sub

    Private Sub frm_main_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Tmr_close.Start()
    End Sub

    ''' <summary>
    ''' A timer tick and a click on the label or the form all close the splash. Stopping the timer
    ''' first means no tick fires after the form is closed.
    ''' </summary>
    Private Sub Close_main(ByVal sender As Object, ByVal e As EventArgs) Handles Tmr_close.Tick, Lbl_title.Click, Me.Click
        Tmr_close.Stop()
        Me.Close()
    End Sub
End Class
