''' <summary>
''' Exposes four checkboxes, one per direction, as Boolean properties so callers can load and read
''' the ghost cancel-switch settings. InputCheckAndWarning checks the current checkbox state by
''' counting the checked boxes. When none or all four are checked, it shows a Yes/No exclamation
''' dialog, and any count from one to three passes without a dialog.
''' </summary>
Public Class ConfigGhostControl

    Public Property CancelTop() As Boolean
        Get
            Return Me.CancelSwitchTopCheckBox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CancelSwitchTopCheckBox.Checked = value
        End Set
    End Property

    Public Property CancelBottom() As Boolean
        Get
            Return Me.CancelSwitchBottomCheckBox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CancelSwitchBottomCheckBox.Checked = value
        End Set
    End Property

    Public Property CancelLeft() As Boolean
        Get
            Return Me.CancelSwitchLeftCheckBox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CancelSwitchLeftCheckBox.Checked = value
        End Set
    End Property

    Public Property CancelRight() As Boolean
        Get
            Return Me.CancelSwitchRightCheckBox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CancelSwitchRightCheckBox.Checked = value
        End Set
    End Property

    ' ゴーストを個別キーのみキャンセルで使用中に、すべてキーをキャンセルに設定した場合にワーニングを出し。
    Public Function InputCheckAndWarning() As Boolean
        ' Reads the checkboxes directly, so the count matches what the properties report and
        ' always falls between 0 and 4.
        Dim numbOfSwitchOn As Integer = 0
        If Me.CancelSwitchTopCheckBox.Checked Then numbOfSwitchOn += 1
        If Me.CancelSwitchBottomCheckBox.Checked Then numbOfSwitchOn += 1
        If Me.CancelSwitchLeftCheckBox.Checked Then numbOfSwitchOn += 1
        If Me.CancelSwitchRightCheckBox.Checked Then numbOfSwitchOn += 1

        ' Starts as OK so that counts of one to three, which show no dialog, pass the final check;
        ' for example, two checked boxes returns True.
        Dim dResult As DialogResult = Windows.Forms.DialogResult.OK
        If numbOfSwitchOn = 0 Then
            dResult = MessageBox.Show("ゴースト解除スイッチが１つも選択されていません。" & _
                vbCrLf & "解除できなくなりますがよろしいですか？", _
                "DOLログ見張り台 - 設定", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation)
        End If

        ' Zero and four cannot both hold, so each call shows at most one dialog.
        If numbOfSwitchOn = 4 Then
            dResult = MessageBox.Show("ゴースト解除スイッチが全て選択されています。" & _
                vbCrLf & "ゴースト機能が生きなくなりますがよろしいですか？", _
                "DOLログ見張り台 - 設定", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation)
        End If

        ' ワーニングに「いいえ」と答えたときだけNG（ほかにはワーニングを出さないのでOK）
        Return dResult <> Windows.Forms.DialogResult.No
    End Function

End Class
