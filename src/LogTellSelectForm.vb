''' <summary>
''' ログウィンドウのTell相手一覧。選ぶとその相手のTellタブを開かせる。
''' 閉じても隠れるだけで一覧は残り、ForceCloseで本当に閉じる。
''' </summary>
Friend Class LogTellSelectForm

    Friend Event LogWindowSelected(ByVal name As String)

    Private _formCloseFlag As Boolean = False

    Private Sub LogTellSelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CloseType = eCloseType.Invisible
    End Sub

    ''' <summary>
    ''' Tell相手を一覧に加える。同じ相手は一度だけ。
    ''' </summary>
    Friend Sub AddTellTarget(ByVal name As String)
        If Me.TellTargetListBox.Items.Contains(name) Then Return
        Me.TellTargetListBox.Items.Add(name)
    End Sub

    Friend Sub ForceClose()
        Me._formCloseFlag = True
        Me.Close()
    End Sub

    Private Sub LogTellSelectForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.WindowsShutDown Then Me._formCloseFlag = True

        ' ForceClose以外は隠すだけ（一覧を残す）
        If Me._formCloseFlag = False Then
            Me.Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub TellTargetListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TellTargetListBox.Click
        If Me.TellTargetListBox.SelectedItem Is Nothing Then Return

        Me.Visible = False
        ' ウィンドウ側で "Tell:" を付けてタブにする
        RaiseEvent LogWindowSelected(CStr(Me.TellTargetListBox.SelectedItem))
    End Sub

End Class
