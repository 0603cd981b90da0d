Option Explicit On


Partial Friend Class FormHandleThread

#Region "#Method : SendMessage_ControlBar / SendMessage_LogWindow / SendMessage_LogWindowSelectForm"
    ' 各フォームは自分のスレッドでメッセージループを回しているので、フォームの Invoke で
    ' そのスレッドの SendMessage に渡す。Invoke は処理が終わるまで待ち、呼び出し元がフォームと
    ' 同じスレッドならその場で実行される。無い・破棄済み・ハンドル未作成のフォームには送らない。

    Private Sub SendMessage_ControlBar(ByVal message As String, Optional ByVal arg As Object = Nothing)
        Dim form As ControlBarForm = Me._ControlBarForm
        If form Is Nothing OrElse form.IsDisposed OrElse Not form.IsHandleCreated Then Exit Sub

        form.Invoke(New ControlBarForm.Delegate_SendMessage(AddressOf form.SendMessage), message, arg)
    End Sub

    Private Sub SendMessage_LogWindow(ByVal key As String, ByVal message As String, Optional ByVal arg As Object = Nothing)
        Dim form As LogWindowForm = Nothing
        If Not Me._LogWindowForms.TryGetValue(key, form) Then Exit Sub
        If form Is Nothing OrElse form.IsDisposed OrElse Not form.IsHandleCreated Then Exit Sub

        form.Invoke(New LogWindowForm.Delegate_SendMessage(AddressOf form.SendMessage), message, arg)
    End Sub

    Private Sub SendMessage_LogWindowSelectForm(ByVal message As String, Optional ByVal arg As Object = Nothing)
        Dim form As LogWindowSelectForm = Me._LogWindowSelectForm
        If form Is Nothing OrElse form.IsDisposed OrElse Not form.IsHandleCreated Then Exit Sub

        form.Invoke(New LogWindowSelectForm.Delegate_SendMessage(AddressOf form.SendMessage), message, arg)
    End Sub
#End Region

End Class
