Namespace Common
    ''' <summary>
    ''' Window Caret制御クラス
    ''' </summary>
    Friend Class Caret
        ''' <summary>
        ''' キャレットの非表示通知
        ''' </summary>
        ''' <param name="hWnd">キャレットを非表示にしたいウィンドウハンドル</param>
        ''' <returns>成功した場合は０以外を、失敗した場合は０を返す。</returns>
        Public Declare Function HideCaret Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
        ''' <summary>
        ''' キャレットの表示通知
        ''' </summary>
        ''' <param name="hWnd">キャレットを表示にしたいウィンドウハンドル</param>
        ''' <returns>成功した場合は０以外を、失敗した場合は０を返す。</returns>
        Public Declare Function ShowCaret Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
        ''' <summary>
        ''' キャレットを非表示にします。
        ''' </summary>
        ''' <param name="control">対象コントロール(this)</param>
        ''' <returns>成功した場合はTrue、失敗した場合はFalseを返します。</returns>
        Public Shared Function Hide(ByRef control As Control) As Boolean
            ' Reading Handle creates the window handle if it does not exist yet. HideCaret calls
            ' stack, so each successful Hide needs a matching Show before the caret reappears.
            Return HideCaret(control.Handle) <> 0
        End Function
        ''' <summary>
        ''' キャレットを表示します。
        ''' </summary>
        ''' <param name="control">対象コントロール(this)</param>
        ''' <returns>成功した場合はTrue、失敗した場合はFalseを返します。</returns>
        Public Shared Function Show(ByRef control As Control) As Boolean
            ' Show only undoes one earlier Hide; it cannot reveal a caret that was never hidden.
            Return ShowCaret(control.Handle) <> 0
        End Function
    End Class
End Namespace
