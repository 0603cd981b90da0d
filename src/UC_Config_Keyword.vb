Imports JALMERIX.Config
Imports System.Text

Public Class UC_Config_Keyword
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The menu items are placed into this menu in the Load handler and attached to SummaryListView
    ''' there; their Enabled states follow the selection count.
    ''' </summary>
    Private WithEvents MenuContextMenu As New ContextMenu
    Private WithEvents MenuToInvalidMenuItem As New MenuItem("無効化")
    Private WithEvents MenuToValidMenuItem As New MenuItem("有効化")
    Private WithEvents MenuRemoveMenuItem As New MenuItem("削除")

    ''' <summary>
    ''' Texts offered in LogTypeComboBox; GetEditPanel maps them to eLogType, SetEditPanel_Update
    ''' maps them back, and the blank text stands for eLogType.None.
    ''' </summary>
    Private Const LOGTYPE_BLANK As String = ""
    Private Const LOGTYPE_CHAT As String = "Chat"
    Private Const LOGTYPE_TELL_SEND As String = "Tell（送信）"
    Private Const LOGTYPE_TELL_RECV As String = "Tell（受信）"
    Private Const LOGTYPE_LOG As String = "Log"

    ''' <summary>
    ''' Positions in MessageMatchTypeComboBox, translated to eCompareType in GetEditPanel and back
    ''' in SetEditPanel_Update.
    ''' </summary>
    Private Const MESSAGE_MATCH_INDEX_PART As Integer = 0 '部分一致
    Private Const MESSAGE_MATCH_INDEX_LEFT As Integer = 1 'で始まる
    Private Const MESSAGE_MATCH_INDEX_REGEX As Integer = 2 '正規表現

    ''' <summary>
    ''' Color settings taken from the config in Initialize; Nothing before that, which
    ''' ChatColorOnlyCheckbox_CheckedChanged checks for.
    ''' </summary>
    Private _colorInfo As LogColors

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    'プロパティ設定

    Friend Sub Initialize(ByVal configInfo As Config.ConfigInfo, ByVal keywords As List(Of Config.Keyword))
        ' Layout is suspended while both lists are refilled and resumed at the end.
        Me.SuspendLayout()

        _colorInfo = configInfo.Colors


        '--------------------------------------------------
        '文字色
        '--------------------------------------------------
        ColorComboBox.Items.Clear()

        ' Each named color is listed by its alias and drawn in its own color.
        For Each keyValue As KeyValuePair(Of String, String) In _colorInfo.Colors
            ColorComboBox.AddItem(keyValue.Key, Color.Black, L3.Util.Colors.RGBtoColor(keyValue.Value, True))
        Next

        ' Detected colors are listed only when the chat-only box is unchecked, the same rule
        ' ChatColorOnlyCheckbox_CheckedChanged applies when the box changes.
        If ChatColorOnlyCheckbox.Checked = False Then
            Dim rgb As String
            For Each rgb In _colorInfo.DetectColors
                ' Every '#' is removed and one is put in front, so "ff0000" and "#ff0000" both
                ' become "#ff0000".
                rgb = "#" + rgb.Replace("#", "")
                ColorComboBox.AddItem(rgb, Color.Black, L3.Util.Colors.RGBtoColor(rgb, True))
            Next
        End If

        '--------------------------------------------------
        'サマリ
        '--------------------------------------------------
        SummaryListView.Items.Clear()
        ' Rows are added in list order, so GetKeywordInfo later returns the keywords in the same
        ' order unless rows were added or removed.
        For Each keywordInfo As Config.Keyword In keywords
            Dim item As ListViewItem = Me.CreateListItem(keywordInfo)
            SummaryListView.Items.Add(item)
        Next

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Because the list is passed ByRef, the caller's variable ends up pointing at a new list built
    ''' from the current rows.
    ''' </summary>
    Friend Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo, ByRef keywords As List(Of Config.Keyword))
        keywords = Me.GetKeywordInfo

    End Sub

    ''' <summary>
    ''' Collects each row's Tag in display order; disabled rows are included, their IsValid simply
    ''' being False.
    ''' </summary>
    Friend Function GetKeywordInfo() As List(Of Config.Keyword)
        Dim keywords As New List(Of Config.Keyword)
        For Each item As ListViewItem In Me.SummaryListView.Items
            keywords.Add(DirectCast(item.Tag, Config.Keyword))
        Next
        Return keywords
    End Function


    ''' <summary>
    ''' Item order here is what the user sees; GetEditPanel compares by text, so the order does not
    ''' affect the mapping.
    ''' </summary>
    Private Sub UC_Config_Keyword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LogTypeComboBox.Items.Clear()
        LogTypeComboBox.Items.Add(LOGTYPE_BLANK)
        LogTypeComboBox.Items.Add(LOGTYPE_CHAT)
        LogTypeComboBox.Items.Add(LOGTYPE_TELL_RECV)
        LogTypeComboBox.Items.Add(LOGTYPE_TELL_SEND)
        LogTypeComboBox.Items.Add(LOGTYPE_LOG)

        ' Starts in partial-match mode, which also leaves the wildcard box enabled.
        MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_PART

        Me.MenuContextMenu.MenuItems.Clear()
        Me.MenuContextMenu.MenuItems.Add(Me.MenuToValidMenuItem)
        Me.MenuContextMenu.MenuItems.Add(Me.MenuToInvalidMenuItem)
        Me.MenuContextMenu.MenuItems.Add(New MenuItem("-"))
        Me.MenuContextMenu.MenuItems.Add(Me.MenuRemoveMenuItem)
        Me.SummaryListView.ContextMenu = Me.MenuContextMenu

        ' Runs the selection handler once with no row selected, so the control opens in append
        ' mode with a cleared edit panel.
        SummaryListView_SelectedIndexChanged(SummaryListView, Nothing)


    End Sub

    ''' <summary>
    ''' Zero selected puts the panel in append mode, one loads that row for editing, and more than
    ''' one leaves only the context menu usable for bulk enable, disable or remove.
    ''' </summary>
    Private Sub SummaryListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SummaryListView.SelectedIndexChanged
        Try
            Dim selectedCount As Integer = Me.SummaryListView.SelectedItems.Count
            Me.SummaryListView.SuspendLayout()

            Select Case selectedCount
                Case 0  '新規追加
                    SetEditPanel_Append()

                    AppendButton.Enabled = True
                    ModifyButton.Enabled = False

                    MenuRemoveMenuItem.Enabled = False
                    MenuToInvalidMenuItem.Enabled = False
                    MenuToValidMenuItem.Enabled = False
                    EditGroupBox.Enabled = True
                Case 1
                    ' Loading the panel here keeps the fields in step with the row that Modify
                    ' will replace.
                    SetEditPanel_Update()

                    AppendButton.Enabled = True
                    ModifyButton.Enabled = True

                    MenuRemoveMenuItem.Enabled = True
                    MenuToInvalidMenuItem.Enabled = True
                    MenuToValidMenuItem.Enabled = True
                    EditGroupBox.Enabled = True
                Case Is > 1
                    AppendButton.Enabled = False
                    ModifyButton.Enabled = False

                    MenuRemoveMenuItem.Enabled = True
                    MenuToInvalidMenuItem.Enabled = True
                    MenuToValidMenuItem.Enabled = True

                    ' With several rows selected there is no single keyword to show, so the edit
                    ' panel is disabled.
                    EditGroupBox.Enabled = False
                Case Else
                    AppendButton.Enabled = False
                    ModifyButton.Enabled = False

                    MenuRemoveMenuItem.Enabled = False
                    MenuToInvalidMenuItem.Enabled = False
                    MenuToValidMenuItem.Enabled = False
                    EditGroupBox.Enabled = False
            End Select

        Catch ex As Exception
        Finally
            Me.SummaryListView.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Modify is enabled only with exactly one row selected, which is what lets SelectedIndices(0)
    ''' and GetEditPanel(True) address that row.
    ''' </summary>
    Private Sub ModifyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyButton.Click
        Dim result As Boolean = IsRegistCheck()
        If result = False Then Return

        Me.SummaryListView.SuspendLayout()

        Dim item As ListViewItem = Me.GetEditPanel(True)

        Dim index As Integer = Me.SummaryListView.SelectedIndices(0)
        ' The row is replaced by a newly built item rather than edited in place, so its Tag now
        ' holds a new Keyword object.
        Me.SummaryListView.Items(index) = item
        ' Reselecting the row keeps the panel showing the just-saved keyword.
        Me.SummaryListView.Items(index).Selected = True

        MessageTextbox.Focus()

        Me.SummaryListView.ResumeLayout()
    End Sub

    Private Sub AppendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendButton.Click
        Dim result As Boolean = IsRegistCheck()
        If result = False Then Return

        Me.SummaryListView.SuspendLayout()

        ' New entries always start enabled, because GetEditPanel(False) keeps IsValid True.
        Dim item As ListViewItem = Me.GetEditPanel(False)

        Me.SummaryListView.Items.Add(item)

        ' Clears the other selections so that only the new row ends up selected.
        Me.SummaryListView.SelectAll(False)
        item.Selected = True

        MessageTextbox.Focus()

        Me.SummaryListView.ResumeLayout()
    End Sub

    Private Sub MenuRemoveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemoveMenuItem.Click
        ' The prompt shows how many rows are selected, e.g. "選択中の3アイテム" for three.
        Dim message As String = String.Format("選択中の{0}アイテムを削除します。よろしいですか？", Me.SummaryListView.SelectedItems.Count)

        ' Defaults to No. The cast works because DialogResult and MsgBoxResult share the values of
        ' Yes and No.
        Dim msgResult As MsgBoxResult = CType(MessageBox.Show(message, "DOLログ見張り台", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2), MsgBoxResult)
        If msgResult = MsgBoxResult.No Then Return

        Me.SummaryListView.RemoveSelectedItem()
    End Sub

    ''' <summary>
    ''' For each selected row this clears IsValid on the row's keyword and rebuilds the row, so the
    ''' first column shows "x", while keeping the selection and focus.
    ''' </summary>
    Private Sub MenuToInvalidMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToInvalidMenuItem.Click
        Me.SummaryListView.SuspendLayout()

        Dim focusFlg As Boolean
        ' Rows are replaced only at the same index, so the positions being looped over stay valid.
        For Each index As Integer In Me.SummaryListView.SelectedIndices
            Dim item As ListViewItem = Me.SummaryListView.Items(index)
            focusFlg = item.Focused

            Dim keywordInfo As Config.Keyword = DirectCast(item.Tag, Config.Keyword)
            keywordInfo.IsValid = False
            ' Rebuilding is needed because the display texts are fixed when CreateListItem runs.
            Me.SummaryListView.Items(index) = Me.CreateListItem(keywordInfo)
            Me.SummaryListView.Items(index).Selected = True
            Me.SummaryListView.Items(index).Focused = focusFlg
        Next

        Me.SummaryListView.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Same steps as disabling, but IsValid is set to True, which clears the "x" marker.
    ''' </summary>
    Private Sub MenuToValidMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToValidMenuItem.Click
        Me.SummaryListView.SuspendLayout()

        Dim focusFlg As Boolean
        For Each index As Integer In Me.SummaryListView.SelectedIndices
            Dim item As ListViewItem = Me.SummaryListView.Items(index)
            focusFlg = item.Focused

            Dim keywordInfo As Config.Keyword = DirectCast(item.Tag, Config.Keyword)
            keywordInfo.IsValid = True
            Me.SummaryListView.Items(index) = Me.CreateListItem(keywordInfo)
            Me.SummaryListView.Items(index).Selected = True
            Me.SummaryListView.Items(index).Focused = focusFlg
        Next

        Me.SummaryListView.ResumeLayout()
    End Sub
    '//////////////////////////////////////////////////////////////////////////
    Private Sub ChatColorOnlyCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatColorOnlyCheckbox.CheckedChanged
        ' Rebuilds the color list whenever the checkbox changes; if this fires before Initialize
        ' the list is left empty.
        ColorComboBox.Items.Clear()
        If _colorInfo Is Nothing Then Return

        '色
        For Each keyValue As KeyValuePair(Of String, String) In _colorInfo.Colors
            ColorComboBox.AddItem(keyValue.Key, Color.Black, L3.Util.Colors.RGBtoColor(keyValue.Value, True))
        Next

        '判定色
        If Me.ChatColorOnlyCheckbox.Checked = False Then
            For Each rgb As String In _colorInfo.DetectColors
                rgb = "#" + rgb.Replace("#", "")
                ColorComboBox.AddItem(rgb, Color.Black, L3.Util.Colors.RGBtoColor(rgb, True))
            Next
        End If

    End Sub


    ''' <summary>
    ''' Shows the RGB the typed text resolves to; an empty result is treated as unknown and shows
    ''' dashes in white.
    ''' </summary>
    Private Sub ColorComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorComboBox.TextChanged
        Dim rgb As String = _colorInfo.GetRGBByColorAlias(ColorComboBox.Text)
        If rgb = "" Then
            ColorLabel.Text = "-------"
            ColorLabel.ForeColor = Color.White
        Else
            ColorLabel.Text = rgb
            ColorLabel.ForeColor = L3.Util.Colors.RGBtoColor(rgb, True)

        End If

    End Sub

    ''' <summary>
    ''' A Log entry has no speaker, so the talker field is cleared and locked; any other type
    ''' unlocks it.
    ''' </summary>
    Private Sub LogTypeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogTypeComboBox.SelectedIndexChanged

        Dim text As String = LogTypeComboBox.Text

        If text = LOGTYPE_LOG Then
            TalkerTextbox.Text = LOGTYPE_BLANK
            TalkerTextbox.Enabled = False
        Else
            TalkerTextbox.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Regex mode turns wildcard matching off and locks it, so a saved regex keyword never has
    ''' CompareWithWildcard set.
    ''' </summary>
    Private Sub MessageMatchTypeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageMatchTypeComboBox.SelectedIndexChanged
        If MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_REGEX Then
            WildCardCheckBox.Checked = False
            WildCardCheckBox.Enabled = False
        Else
            WildCardCheckBox.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets every field to the defaults of a new entry: partial match, no wildcard and blank
    ''' texts.
    ''' </summary>
    Private Sub SetEditPanel_Append()
        ColorComboBox.Text = ""
        LogTypeComboBox.Text = ""
        TalkerTextbox.Text = ""
        MessageTextbox.Text = ""

        MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_PART
        WildCardCheckBox.Checked = False
    End Sub

    ''' <summary>
    ''' Called only when exactly one row is selected; reads that row's keyword.
    ''' </summary>
    Private Sub SetEditPanel_Update()
        Dim keywordInfo As Config.Keyword = DirectCast(Me.SummaryListView.SelectedItems(0).Tag, Config.Keyword)

        ColorComboBox.Text = keywordInfo.LogColorAlias

        Select Case keywordInfo.LogType
            Case Config.Keyword.eLogType.Chat : LogTypeComboBox.Text = LOGTYPE_CHAT
            Case Config.Keyword.eLogType.TellRecv : LogTypeComboBox.Text = LOGTYPE_TELL_RECV
            Case Config.Keyword.eLogType.TellSend : LogTypeComboBox.Text = LOGTYPE_TELL_SEND
            Case Config.Keyword.eLogType.Log : LogTypeComboBox.Text = LOGTYPE_LOG
            ' Any other log type, including None, shows the blank entry.
            Case Else : LogTypeComboBox.Text = LOGTYPE_BLANK
        End Select

        TalkerTextbox.Text = keywordInfo.LogTalker

        MessageTextbox.Text = keywordInfo.LogMessage
        ' A CompareType outside these three leaves the current index unchanged.
        Select Case keywordInfo.CompareType
            Case Config.Keyword.eCompareType.Part : MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_PART
            Case Config.Keyword.eCompareType.Left : MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_LEFT
            Case Config.Keyword.eCompareType.Regex : MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_REGEX
        End Select

        If keywordInfo.CompareWithWildcard = True Then
            WildCardCheckBox.Checked = True
        Else
            WildCardCheckBox.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Builds a new keyword from the fields. For Modify, the selected row's IsValid is kept, so
    ''' editing a disabled rule does not enable it again.
    ''' </summary>
    Private Function GetEditPanel(ByVal isModify As Boolean) As ListViewItem
        Dim keywordInfo As New Config.Keyword
        keywordInfo.IsValid = True
        keywordInfo.LogColorAlias = ColorComboBox.Text

        ' Text that matches none of the five entries leaves LogType as the new Keyword set it.
        Select Case LogTypeComboBox.Text
            Case LOGTYPE_CHAT : keywordInfo.LogType = Config.Keyword.eLogType.Chat
            Case LOGTYPE_TELL_RECV : keywordInfo.LogType = Config.Keyword.eLogType.TellRecv
            Case LOGTYPE_TELL_SEND : keywordInfo.LogType = Config.Keyword.eLogType.TellSend
            Case LOGTYPE_LOG : keywordInfo.LogType = Config.Keyword.eLogType.Log
            Case LOGTYPE_BLANK : keywordInfo.LogType = Config.Keyword.eLogType.None
        End Select

        keywordInfo.LogTalker = TalkerTextbox.Text
        keywordInfo.LogMessage = MessageTextbox.Text
        ' The three indices cover the match types offered; any other index leaves CompareType as
        ' constructed.
        Select Case MessageMatchTypeComboBox.SelectedIndex
            Case MESSAGE_MATCH_INDEX_PART
                keywordInfo.CompareType = Config.Keyword.eCompareType.Part
            Case MESSAGE_MATCH_INDEX_LEFT
                keywordInfo.CompareType = Config.Keyword.eCompareType.Left
            Case MESSAGE_MATCH_INDEX_REGEX
                keywordInfo.CompareType = Config.Keyword.eCompareType.Regex
        End Select
        keywordInfo.CompareWithWildcard = WildCardCheckBox.Checked

        If isModify = True Then
            Dim currentKeywordInfo As Config.Keyword = DirectCast(SummaryListView.SelectedItems(0).Tag, Config.Keyword)
            keywordInfo.IsValid = currentKeywordInfo.IsValid
        End If

        Return CreateListItem(keywordInfo)
    End Function


    ''' <summary>
    ''' Columns are the disabled marker, color alias, short type, talker, match code and message.
    ''' Left match with wildcard gives "L*", and partial match without wildcard gives "-".
    ''' </summary>
    Private Function CreateListItem(ByVal keywordInfo As Config.Keyword) As ListViewItem
        Dim valid As String = ""
        If keywordInfo.IsValid = True Then
            valid = ""
        Else
            valid = "x"
        End If

        Dim logType As String = ""
        Select Case keywordInfo.LogType
            Case Config.Keyword.eLogType.None : logType = ""
            Case Config.Keyword.eLogType.Chat : logType = LOGTYPE_CHAT
            ' The list uses the short forms "Recv" and "Send" instead of the longer combo texts.
            Case Config.Keyword.eLogType.TellRecv : logType = "Recv"
            Case Config.Keyword.eLogType.TellSend : logType = "Send"
            Case Config.Keyword.eLogType.Log : logType = LOGTYPE_LOG
        End Select

        Dim compareType As String = ""
        Select Case keywordInfo.CompareType
            Case Config.Keyword.eCompareType.Part : compareType = "-"
            Case Config.Keyword.eCompareType.Left : compareType = "L"
            Case Config.Keyword.eCompareType.Regex : compareType = "R"
        End Select
        If keywordInfo.CompareWithWildcard = True Then
            compareType = compareType + "*"
        End If

        Dim item As New ListViewItem
        item.Text = valid
        item.SubItems.Add(keywordInfo.LogColorAlias) 'ログ文字色
        item.SubItems.Add(logType) '発言種類
        item.SubItems.Add(keywordInfo.LogTalker) '発言者
        item.SubItems.Add(compareType) '比較
        item.SubItems.Add(keywordInfo.LogMessage)
        item.Tag = keywordInfo
        ' The row is drawn in the alias's resolved color, so a rule's color is visible in the
        ' list.
        item.ForeColor = L3.Util.Colors.RGBtoColor(_colorInfo.GetRGBByColorAlias(keywordInfo.LogColorAlias), True)

        Return item
    End Function

    ''' <summary>
    ''' Returns False and focuses the offending field on the first failed check; an empty color is
    ''' allowed and skips the color check.
    ''' </summary>
    Private Function IsRegistCheck() As Boolean
        '--------------------------------------------------
        '色
        '--------------------------------------------------
        If ColorComboBox.Text.Length > 0 Then
            Dim rgb As String = ColorComboBox.Text
            ' A color name is turned into its RGB before the format check.
            rgb = _colorInfo.GetRGBByColorAlias(rgb) '名称指定の場合はRGBに変換
            If rgb.StartsWith("#") = False Then
                rgb = "#" + rgb
            End If
            If L3.Util.Colors.IsRGB(rgb) = False Then
                MsgBox("文字色が正しくありません。", MsgBoxStyle.Critical)
                ColorComboBox.Focus()
                Return False
            End If
        End If

        '--------------------------------------------------
        '発言者
        '--------------------------------------------------
        Dim talker As String
        ' The trimmed text is written back to the field, so GetEditPanel stores the trimmed
        ' talker.
        TalkerTextbox.Text = Me.TalkerTextbox.Text.Trim
        talker = TalkerTextbox.Text
        ' The limit is 20 bytes in Shift_JIS: 20 ASCII characters pass, and 10 full-width
        ' characters take 20 bytes and pass, but 11 need 22 and fail.
        If 20 < Encoding.GetEncoding("shift_JIS").GetByteCount(talker) Then
            MsgBox("[発信者]が長すぎます。", MsgBoxStyle.Critical)
            TalkerTextbox.Focus()
            Return False
        End If

        '--------------------------------------------------
        'メッセージ
        '--------------------------------------------------
        Dim message As String
        message = MessageTextbox.Text

        ' In regex mode the pattern is compiled once only to test it; a pattern the Regex
        ' constructor rejects throws, and the entry is refused.
        If MessageMatchTypeComboBox.SelectedIndex = MESSAGE_MATCH_INDEX_REGEX Then
            Try
                Dim regex As New System.Text.RegularExpressions.Regex(message)
            Catch ex As Exception
                MsgBox("[メッセージ]が正規表現として正しくありません。", MsgBoxStyle.Critical)
                MessageTextbox.Focus()
                Return False
            End Try
        End If
        Return True

    End Function

End Class
