Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class GuiTest
    Protected Sub New()
        Gui.Ready()
    End Sub
End Class

' Runs each test on one window thread and answers the modal windows a job opens, in order.
Public Module Gui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartThread()
    Private answers As Queue(Of Action(Of Form))
    Private lastAnswered As Form
    ' The text of every message box closed during the last Run.
    Public Messages As New List(Of String)

    Private Function StartThread() As Thread
        Dim queue = work
        Dim t As New Thread(Sub()
                                For Each item In queue.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' mod_start makes its forms when first touched, which must be on this thread.
        Dim started As New ManualResetEventSlim
        queue.Add(Sub()
                      COLOR_ID = COLOR_ID
                      started.Set()
                  End Sub)
        started.Wait()
        Return t
    End Function

    ' Called by every test class before its test, so the window thread is ready first.
    Public Sub Ready()
    End Sub

    ' Runs body on the window thread; each modal window it opens gets the next answer, or is closed.
    Public Sub Run(body As Action, ParamArray answerList() As Action(Of Form))
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     answers = New Queue(Of Action(Of Form))(answerList)
                     Messages = New List(Of String)
                     lastAnswered = Nothing
                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 40}
                     AddHandler timer.Tick, AddressOf AnswerTopDialog
                     timer.Start()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     timer.Dispose()
                     done.Set()
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.Empty(answers)
    End Sub

    Private Sub AnswerTopDialog(sender As Object, e As EventArgs)
        Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If top Is Nothing OrElse top Is lastAnswered Then Return
        lastAnswered = top
        Dim text = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text IsNot Nothing Then
            Messages.Add(CStr(text.GetValue(top)))
            top.Close()
        ElseIf answers.Count > 0 Then
            answers.Dequeue()(top)
        Else
            Messages.Add("unexpected window " & top.Text)
            top.Close()
        End If
    End Sub

    ' Answers a file dialog by typing the path into its name box and pressing its open button.
    Public Function PickFile(dialog As FileDialog, path As String) As Action(Of Form)
        Return Sub(f)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = path
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ' Answers a file dialog with its cancel button.
    Public Function CancelFile(dialog As FileDialog) As Action(Of Form)
        Return Sub(f) CType(GetType(FileDialog).GetField("cancelButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Button).PerformClick()
    End Function

    ' The main window as a user sees it after the start: shown, with the key's refusal answered.
    Public Function ShowMain() As frmstart
        Dim main As New frmstart
        main.Show()
        Return main
    End Function

    ' Types text into a box and presses Enter, as a user would.
    Public Sub TypeLine(box As TextBox, text As String)
        box.Text = text
        Raise(box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ' Raises a control's event through its On... method, as the window would on a user's action.
    Public Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Public Sub ClickToolButton(main As frmstart, button As ToolBarButton)
        Raise(main.TOOL_GJ, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
    End Sub

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "dmtest" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
