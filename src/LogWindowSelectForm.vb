''' <summary>
''' ログのウィンドウ一覧 (番号) と「新しいウィンドウ」。ログごとに一つだけ作られるので、閉じても隠れるだけ。
''' </summary>
Friend Class LogWindowSelectForm
    Friend Event LogWindowSelected(ByVal formKey As String)
    Friend Event NewWindowOpen()

    Private _formCloseFlag As Boolean = False

    Friend Sub SendMessage(ByVal key As String, ByVal value As Object)
        L3.Logger.Log(LogLevels.Method, "Start")

        Select Case key.ToLower()
            Case "Show".ToLower()
                ' 呼び出し元ウィンドウの番号を選択状態にする (Nothing なら選択なし)
                Me.WindowListBox.SelectedItem = value
                Me.Show()
            Case "AddWindowNumber".ToLower()
                ' 「新しいウィンドウ」は常に最後
                Me.WindowListBox.Items.Insert(Me.WindowListBox.Items.Count - 1, CInt(value))
            Case "Dispose".ToLower()
                Me._formCloseFlag = True
                Me.Close()
        End Select

        L3.Logger.Log(LogLevels.Method, "End")
    End Sub
    Friend Delegate Sub Delegate_SendMessage(ByVal key As String, ByVal value As Object)

    Private Sub LogWindowSelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CloseType = eCloseType.Invisible
    End Sub

    Private Sub LogWindowSelectForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.WindowsShutDown Then Me._formCloseFlag = True

        ' "Dispose" 以外は隠すだけ
        If Me._formCloseFlag = False Then
            Me.Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub WindowListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowListBox.Click
        Dim item As Object = Me.WindowListBox.SelectedItem
        If item Is Nothing Then Return

        Me.Visible = False
        If TypeOf item Is Integer Then
            RaiseEvent LogWindowSelected(CStr(item))
        Else
            RaiseEvent NewWindowOpen()
        End If
    End Sub
End Class
