' A user control that edits a table of replacement words, each a name mapped to a list of value
' strings, and writes that table back into a Config.ConfigInfo. Initialize fills SummaryListView
' and stores an AssignWord in each item's Tag, and ApplyTempConfig later rebuilds the
' configuration from those Tags. The edit group box works in Append or Update mode, chosen by the
' SetEditPanel methods and kept in _editMode. RegistButton first runs IsRegistCheck, then builds a
' new item with GetEditPanel and either adds it or replaces the selected item, depending on
' _editMode.
Partial Class UC_Config_AssignWord
    ''' <summary>
    ''' In String.Format, "{{" and "}}" produce literal braces, so the name "foo" becomes "{%foo%}".
    ''' </summary>
    Private Const REPLACE_WORD_FORMAT As String = "{{%{0}%}}"

    ''' <summary>
    ''' Holds one entry for a list view row, which keeps it in its Tag, and supplies the text for
    ''' both columns.
    ''' </summary>
    Private Class AssignWord
        Friend Name As String
        Friend Values As List(Of String)

        Friend ReadOnly Property Caption() As String
            Get
                Return String.Format(REPLACE_WORD_FORMAT, Name)
            End Get
        End Property

        Friend ReadOnly Property ValuesCaption() As String
            Get
                ' Values must be set before this is read; values "a" and "b" give "a | b".
                Return String.Join(" | ", Values.ToArray())
            End Get
        End Property

    End Class

    Private Enum eEditMode
        None
        Append
        Update
        Remove
    End Enum

    Private _editMode As eEditMode = eEditMode.None

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears the list before refilling it, so calling this again never duplicates rows.
    ''' </summary>
    Public Sub Initialize(ByVal configInfo As Config.ConfigInfo)
        SummaryListView.Items.Clear()
        Dim assignWord As UC_Config_AssignWord.AssignWord, item As ListViewItem
        For Each name As String In configInfo.AssignWords.Names
            assignWord = New UC_Config_AssignWord.AssignWord()
            assignWord.Name = name
            assignWord.Values = configInfo.AssignWords.Values(name)
            item = New ListViewItem
            item.Text = assignWord.Caption
            item.SubItems.Add(assignWord.ValuesCaption)
            item.Tag = assignWord
            SummaryListView.Items.Add(item)
        Next
        ' Calls the selection handler directly so the buttons and the disabled edit group match
        ' the empty selection.
        SummaryListView_SelectedIndexChanged(SummaryListView, Nothing)
    End Sub

    ''' <summary>
    ''' Builds a new AssignWords from the rows in list order and replaces the whole AssignWords of
    ''' configInfo.
    ''' </summary>
    Public Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo)
        Dim assignWords As New Config.AssignWords
        Dim words As UC_Config_AssignWord.AssignWord
        For Each item As ListViewItem In SummaryListView.Items
            words = DirectCast(item.Tag, UC_Config_AssignWord.AssignWord)
            ' Rows with the same name are merged, with the later values appended after the earlier
            ' ones.
            If Not assignWords.Names.Contains(words.Name) Then
                assignWords.Names.Add(words.Name)
                assignWords.Values.Add(words.Name, New List(Of String))
            End If
            For Each value As String In words.Values
                assignWords.Values(words.Name).Add(value)
            Next
        Next
        configInfo.AssignWords = assignWords
    End Sub

    Private Sub SummaryListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SummaryListView.SelectedIndexChanged
        ' Only a single selection turns the edit group on again, through SetEditPanel_Update; with
        ' none or several selected it stays off until AppendButton is pressed.
        EditGroupBox.Enabled = False
        Select Case SummaryListView.SelectedIndices.Count
            Case 0
                AppendButton.Enabled = True
                RemoveButton.Enabled = False
            Case 1
                AppendButton.Enabled = True
                RemoveButton.Enabled = True
                SetEditPanel_Update()
            Case Is > 1
                AppendButton.Enabled = True
                RemoveButton.Enabled = True
            Case Else
                AppendButton.Enabled = False
                RemoveButton.Enabled = False
        End Select
    End Sub

    Private Sub AppendButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AppendButton.Click
        ' SetEditPanel_Append runs after the selection call, so a SelectedIndexChanged raised by
        ' it cannot leave the edit group disabled.
        SummaryListView.SelectAll(False)
        SetEditPanel_Append()
    End Sub

    Private Sub RegistButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegistButton.Click
        Dim rc As Boolean = IsRegistCheck()
        If Not rc Then Exit Sub

        Dim item As ListViewItem = GetEditPanel()
        Select Case _editMode
            Case UC_Config_AssignWord.eEditMode.Append
                SummaryListView.Items.Add(item)
                ' Clears the fields so the next entry can be typed straight away.
                SetEditPanel_Append()
            Case UC_Config_AssignWord.eEditMode.Update
                ' Update mode is set only when exactly one row is selected; the row is replaced in
                ' place and then selected again, which reloads the panel from the new Tag.
                Dim index As Integer = SummaryListView.SelectedIndices(0)
                SummaryListView.Items(index) = item
                SummaryListView.Items(index).Selected = True
        End Select
        SetEditPanelDefaultFocus()
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        Dim message As String = String.Format("選択中の{0}アイテムを削除します。よろしいですか？", SummaryListView.SelectedItems.Count)
        ' MessageBoxDefaultButton.Button2 makes No the default, and DialogResult.No and
        ' MsgBoxResult.No share the value 7, so the cast keeps the comparison below valid.
        Dim rc As Microsoft.VisualBasic.MsgBoxResult = CType(MessageBox.Show(message, "DOLログ見張り台", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2), MsgBoxResult)
        If rc = MsgBoxResult.No Then Exit Sub

        SummaryListView.RemoveSelectedItem()
    End Sub

    Private Sub SetEditPanelDefaultFocus()
        ReplaceWordTextbox.Focus()
    End Sub

    Private Sub SetEditPanel_Append()
        EditGroupBox.Text = "追加"
        RegistButton.Text = "追加"
        _editMode = UC_Config_AssignWord.eEditMode.Append

        EditGroupBox.Enabled = True
        ReplaceWordTextbox.Text = ""
        PatternTextbox.Text = ""

        SetEditPanelDefaultFocus()
    End Sub

    Private Sub SetEditPanel_Update()
        EditGroupBox.Text = "編集"
        RegistButton.Text = "編集"
        _editMode = UC_Config_AssignWord.eEditMode.Update
        EditGroupBox.Enabled = True

        ' Needs at least one selected item; the handler calls this only when exactly one is
        ' selected.
        Dim words As UC_Config_AssignWord.AssignWord = DirectCast(SummaryListView.SelectedItems(0).Tag, UC_Config_AssignWord.AssignWord)
        ReplaceWordTextbox.Text = words.Name
        ' One value per line, in the form that GetEditPanel and IsRegistCheck split back apart.
        PatternTextbox.Text = String.Join(vbCrLf, words.Values.ToArray())
    End Sub

    Private Function GetEditPanel() As ListViewItem
        Dim assignWord As New UC_Config_AssignWord.AssignWord
        ' Trimmed the same way as in IsRegistCheck, so the stored name is the one that was
        ' validated.
        assignWord.Name = ReplaceWordTextbox.Text.Trim()
        assignWord.Values = New List(Of String)
        ' Lines end in CRLF on Windows and in LF alone under Mono; a CRLF leaves an empty piece
        ' between CR and LF. So "a\r\nb" and "a\nb" give "a" and "b"; blank lines are dropped.
        For Each value As String In PatternTextbox.Text.Split(New Char() {CChar(vbCr), CChar(vbLf)})
            ' Trimming also drops lines that hold only whitespace.
            value = value.Trim()
            If value.Length > 0 Then assignWord.Values.Add(value)
        Next

        Dim item As New ListViewItem
        item.Text = assignWord.Caption
        item.SubItems.Add(assignWord.ValuesCaption)
        item.Tag = assignWord
        Return item
    End Function

    ''' <summary>
    ''' Shows a message and returns False at the first failed check, in this order: empty name, bad
    ''' characters, duplicate.
    ''' </summary>
    Private Function IsRegistCheck() As Boolean
        Dim name As String = ReplaceWordTextbox.Text.Trim()
        Dim values As New List(Of String)
        For Each value As String In PatternTextbox.Text.Split(New Char() {CChar(vbCr), CChar(vbLf)})
            value = value.Trim()
            If value.Length > 0 Then values.Add(value)
        Next

        ' Allows only ASCII letters, digits and underscores, so "item_1" passes and "item-1"
        ' fails.
        Dim regex As New Text.RegularExpressions.Regex("^[0-9a-zA-Z_]+$")

        '変数名未入力チェック
        If name.Length = 0 Then
            MsgBox("[置換ワード]が入力されていません。", MsgBoxStyle.Exclamation)
            Return False
        End If

        '不正文字チェック
        If Not regex.IsMatch(name) Then
            MsgBox("[置換ワード]は半角英数字とアンダーバーのみ使用可能できます。", MsgBoxStyle.Exclamation)
            Return False
        End If

        '重複チェック
        For index As Integer = 0 To SummaryListView.Items.Count - 1
            ' In Update mode the row being edited is skipped, so saving it again under its own
            ' name is not a duplicate.
            If _editMode = UC_Config_AssignWord.eEditMode.Update AndAlso index = SummaryListView.SelectedIndices(0) Then Continue For
            Dim item As ListViewItem = SummaryListView.Items(index)
            ' Both sides are lowercased, so "Foo" clashes with an existing "{%foo%}".
            If item.Text.ToLower = String.Format(REPLACE_WORD_FORMAT, name.ToLower) Then
                MsgBox("既に同じ[置換ワード]が登録されています。", MsgBoxStyle.Exclamation)
                Return False
            End If
        Next

        Return True
    End Function
End Class
