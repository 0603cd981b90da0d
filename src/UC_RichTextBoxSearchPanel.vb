''' <summary>
''' ログウィンドウの検索バー。渡されたRichTextBoxの中を、選択位置から次・前へ検索して選択する。
''' </summary>
Public Class UC_RichTextBoxSearchPanel

    ''' <summary>
    ''' 検索対象。ログウィンドウがタブを切り替えるたびに差し替える。
    ''' </summary>
    Friend Property RichTextBox As System.Windows.Forms.RichTextBox

    Friend Sub VisibleToggle()
        Me.Visible = Not Me.Visible
        If Me.Visible Then Me.SearchTextBox.Focus()
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Me.Search(False)
    End Sub

    Private Sub PrevButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevButton.Click
        Me.Search(True)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' 次は選択の後ろから、前は選択の手前までを後ろから探す。見つからなければ選択はそのまま。
    ''' </summary>
    Private Sub Search(ByVal reverse As Boolean)
        Dim box As System.Windows.Forms.RichTextBox = Me.RichTextBox
        If box Is Nothing OrElse Me.SearchTextBox.Text.Length = 0 Then Return

        Dim index As Integer
        If reverse Then
            index = box.Find(Me.SearchTextBox.Text, 0, box.SelectionStart, RichTextBoxFinds.Reverse)
        Else
            index = box.Find(Me.SearchTextBox.Text, box.SelectionStart + box.SelectionLength, RichTextBoxFinds.None)
        End If

        ' Mono's Find does not select what it finds, so the match is selected here.
        If index < 0 Then Return
        box.Select(index, Me.SearchTextBox.Text.Length)
        box.ScrollToCaret()
    End Sub

End Class
