''' <summary>
''' Opens the main form and checks that only one message appeared and that both item lists stayed
''' empty.
''' </summary>
Public Class StartTests
    Inherits GuiTest

    <Fact>
    Public Sub Start_behind_refused_key_shows_refusal_and_leaves_grid_lists_empty()
        Dim main As frmstart = Nothing
        Gui.Run(Sub() main = Gui.ShowMain())
        ' Comparing against an array requires exactly this one message, so any extra message fails
        ' the test.
        Assert.Equal({"软件没有注册!无法计算"}, Gui.Messages)
        Assert.Equal(0, main.COB_WGLX.Items.Count)
        Assert.Equal(0, main.COB_DS.Items.Count)
        Gui.Run(Sub() main.Close())
    End Sub
End Class
