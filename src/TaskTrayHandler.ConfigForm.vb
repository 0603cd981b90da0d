Option Explicit On


Partial Friend Class TaskTrayHandler

    Private Shared ReadOnly _ConfigFormLock As New Object

#Region " Event Handler "

    Private Sub _SettingMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ConfigFormShow()
    End Sub

#End Region

    ''' <summary>
    ''' 設定画面 (GlobalVar.ConfigForm) を開く。タスクトレイとコントロールバーの両方から呼ばれる。
    ''' OK・キャンセルで閉じると破棄されるので、無いときは専用のスレッドに作り直す。
    ''' そのスレッドのメッセージループはフォームが閉じると終わる。
    ''' </summary>
    Friend Shared Sub ConfigFormShow()
        SyncLock _ConfigFormLock
            If GlobalVar.ConfigForm Is Nothing OrElse GlobalVar.ConfigForm.IsDisposed Then
                Dim created As New Threading.ManualResetEvent(False)
                Dim thread As New Threading.Thread( _
                    Sub()
                        Dim form As New ConfigForm
                        ' ハンドルを作ってから知らせるので、待つ側はすぐ Invoke できる
                        Dim handle As IntPtr = form.Handle
                        GlobalVar.ConfigForm = form
                        created.Set()
                        Application.Run(form)
                    End Sub)
                ' Windows Forms needs an STA thread.
                thread.SetApartmentState(Threading.ApartmentState.STA)
                thread.Start()
                created.WaitOne()
            End If

            GlobalVar.ConfigForm.Invoke(New ConfigForm.Delegate_SendMessage(AddressOf GlobalVar.ConfigForm.SendMessage), "Show", Nothing)
        End SyncLock
    End Sub

End Class
