' Extends the Windows Forms ListView with an optional built-in context menu for appending,
' removing, renaming and moving items, plus column-click sorting, Ctrl+A select-all and validation
' of edited item labels. The CanItem* properties show or hide each menu entry, and each click
' handler checks the same flag before acting, so the menu and the behaviour stay in step.
' Appending adds a numbered item and opens label editing; every finished edit then passes through
' the AfterLabelEdit handler, which cancels it when a check fails. Bulk changes to items are
' wrapped in a counted SuspendLayout/ResumeLayout pair that turns window redrawing off through
' WM_SETREDRAW and back on when the outermost call ends.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Class CC_ListView : Inherits ListView

    Const RENAME_ITEM_CAPTION As String = "{0}の変更"
    Const UNIQUE_CHECK_MESSAGE As String = "同じ{0}が登録されています。"
    Const REQUIRE_CHECK_MESSAGE As String = "{0}が入力されていません。"

    ''' <summary>
    ''' The menu built in the constructor is attached to the control only when UseDefaultContextMenu
    ''' is set to True; until then it exists but is never shown.
    ''' </summary>
    Private WithEvents _DefaultContextMenu As ContextMenu
    Private WithEvents _AppendMenuItem As MenuItem
    Private WithEvents _RemoveMenuItem As MenuItem
    Private WithEvents _RenameMenuItem As MenuItem
    Private WithEvents _MoveLineMenuItem As MenuItem
    Private WithEvents _MoveUpMenuItem As MenuItem
    Private WithEvents _MoveDownMenuItem As MenuItem

    Public Sub New()
        MyBase.New()

        _DefaultContextMenu = New ContextMenu
        _AppendMenuItem = New MenuItem("新規作成", Nothing, Shortcut.CtrlN)
        _RemoveMenuItem = New MenuItem("削除", Nothing, Shortcut.CtrlDel)
        _RenameMenuItem = New MenuItem("名前を変更", Nothing, Shortcut.F2)
        _MoveLineMenuItem = New MenuItem("-")
        _MoveUpMenuItem = New MenuItem("上に移動", Nothing, Shortcut.AltUpArrow)
        _MoveDownMenuItem = New MenuItem("下に移動", Nothing, Shortcut.AltDownArrow)

        ' Every entry starts hidden, and the CanItem* properties reveal them one by one;
        ' CanItemMove shows the separator together with both move entries.
        _AppendMenuItem.Visible = False
        _RemoveMenuItem.Visible = False
        _RenameMenuItem.Visible = False
        _MoveLineMenuItem.Visible = False
        _MoveUpMenuItem.Visible = False
        _MoveDownMenuItem.Visible = False
        ' Append and rename open label editing, so they start off like LabelEdit.
        _AppendMenuItem.Enabled = MyBase.LabelEdit
        _RenameMenuItem.Enabled = MyBase.LabelEdit

        _DefaultContextMenu.MenuItems.Add(_AppendMenuItem)
        _DefaultContextMenu.MenuItems.Add(_RemoveMenuItem)
        _DefaultContextMenu.MenuItems.Add(_RenameMenuItem)
        _DefaultContextMenu.MenuItems.Add(_MoveLineMenuItem)
        _DefaultContextMenu.MenuItems.Add(_MoveUpMenuItem)
        _DefaultContextMenu.MenuItems.Add(_MoveDownMenuItem)
    End Sub

    Private _UseDefaultMenu As Boolean = False
    <Description("既定の右クリックメニュー使用"), DefaultValue(GetType(Boolean), "False"), Category("カスタム")> _
    Public Property UseDefaultContextMenu As Boolean
        Get
            ' The getter compares by identity, so if other code assigns a different ContextMenu
            ' this reports False even after being set to True.
            Return ContextMenu Is _DefaultContextMenu
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                ContextMenu = Nothing
            Else
                ContextMenu = _DefaultContextMenu
            End If
        End Set
    End Property

    Private _CanItemAppend As Boolean = False
    <Description("アイテム追加"), DefaultValue(GetType(Boolean), "False"), Category("カスタム")> _
    Public Property CanItemAppend As Boolean
        Get
            Return _CanItemAppend
        End Get
        Set(ByVal value As Boolean)
            _CanItemAppend = value
            ' Only visibility changes here; the click handler re-checks the flag, so the action
            ' never runs while it is False.
            _AppendMenuItem.Visible = value
        End Set
    End Property

    Private _CanItemRemove As Boolean = False
    <Description("アイテム削除"), DefaultValue(GetType(Boolean), "False"), Category("カスタム")> _
    Public Property CanItemRemove As Boolean
        Get
            Return _CanItemRemove
        End Get
        Set(ByVal value As Boolean)
            _CanItemRemove = value
            _RemoveMenuItem.Visible = value
        End Set
    End Property

    Private _CanItemRename As Boolean = False
    <Description("アイテム名前変更"), DefaultValue(GetType(Boolean), "False"), Category("カスタム")> _
    Public Property CanItemRename As Boolean
        Get
            Return _CanItemRename
        End Get
        Set(ByVal value As Boolean)
            _CanItemRename = value
            _RenameMenuItem.Visible = value
        End Set
    End Property

    Private _CanItemMove As Boolean = False
    <Description("アイテム移動"), DefaultValue(GetType(Boolean), "False"), Category("カスタム")> _
    Public Property CanItemMove As Boolean
        Get
            Return _CanItemMove
        End Get
        Set(ByVal value As Boolean)
            _CanItemMove = value
            _MoveLineMenuItem.Visible = value
            _MoveUpMenuItem.Visible = value
            _MoveDownMenuItem.Visible = value
        End Set
    End Property

    Private _ItemRemoveConfirm As Boolean = True
    <Description("アイテム削除確認"), DefaultValue(GetType(Boolean), "True"), Category("カスタム")> _
    Public Property ItemRemoveConfirm As Boolean
        Get
            Return _ItemRemoveConfirm
        End Get
        Set(ByVal value As Boolean)
            _ItemRemoveConfirm = value
        End Set
    End Property

    Private _ItemLabelUniqueCheck As Boolean = True
    <Description("アイテム重複チェック"), DefaultValue(GetType(Boolean), "True"), Category("カスタム")> _
    Public Property ItemLabelUniqueCheck As Boolean
        Get
            Return _ItemLabelUniqueCheck
        End Get
        Set(ByVal value As Boolean)
            _ItemLabelUniqueCheck = value
        End Set
    End Property

    Private _ItemLabelRequireCheck As Boolean = True
    <Description("アイテム必須入力チェック"), DefaultValue(GetType(Boolean), "True"), Category("カスタム")> _
    Public Property ItemLabelRequireCheck As Boolean
        Get
            Return _ItemLabelRequireCheck
        End Get
        Set(ByVal value As Boolean)
            _ItemLabelRequireCheck = value
        End Set
    End Property

    Private _ItemLabelMessageCaption As String = "名前"
    <Description("アイテム表示名"), DefaultValue(GetType(String), "名前"), Category("カスタム")> _
    Public Property ItemLabelMessageCaption As String
        Get
            Return _ItemLabelMessageCaption
        End Get
        Set(ByVal value As String)
            _ItemLabelMessageCaption = value
            ' Keeps the rename entry's text in step with the caption by formatting the new value
            ' into RENAME_ITEM_CAPTION.
            _RenameMenuItem.Text = String.Format(RENAME_ITEM_CAPTION, value)
        End Set
    End Property

    'アイテム名（デフォルト）
    Private _ItemLabelDefaultName As String = "NewItem%num%"
    <Description("アイテム名（デフォルト）"), DefaultValue(GetType(String), "NewItem%num%"), Category("カスタム")> _
    Public Property ItemLabelDefaultName As String
        Get
            Return _ItemLabelDefaultName
        End Get
        Set(ByVal value As String)
            _ItemLabelDefaultName = value
        End Set
    End Property

    ''' <summary>
    ''' Each character in this string is forbidden anywhere in an edited label; an empty string
    ''' turns the check off.
    ''' </summary>
    Private _ItemLabelNGChars As String = ""
    <Description("アイテム名NG文字"), DefaultValue(GetType(String), ""), Category("カスタム")> _
    Public Property ItemLabelNGChars As String
        Get
            Return _ItemLabelNGChars
        End Get
        Set(ByVal value As String)
            _ItemLabelNGChars = value
        End Set
    End Property

    ''' <summary>
    ''' When non-empty, an edited label may contain only characters from this string.
    ''' </summary>
    Private _ItemLabelOKChars As String = ""
    <Description("アイテム名OK文字"), DefaultValue(GetType(String), ""), Category("カスタム")> _
    Public Property ItemLabelOKChars As String
        Get
            Return _ItemLabelOKChars
        End Get
        Set(ByVal value As String)
            _ItemLabelOKChars = value
        End Set
    End Property

    ''' <summary>
    ''' Any match of this pattern anywhere in an edited label rejects it; an empty string turns the
    ''' check off.
    ''' </summary>
    Private _ItemLabelNGRegex As String = ""
    <Description("アイテム名NG正規表現"), DefaultValue(GetType(String), ""), Category("カスタム")> _
    Public Property ItemLabelNGRegex As String
        Get
            Return _ItemLabelNGRegex
        End Get
        Set(ByVal value As String)
            _ItemLabelNGRegex = value
        End Set
    End Property

    ''' <summary>
    ''' An edited label must contain a match for this pattern somewhere; an empty string turns the
    ''' check off.
    ''' </summary>
    Private _ItemLabelOKRegex As String = ""
    <Description("アイテム名OK正規表現"), DefaultValue(GetType(String), ""), Category("カスタム")> _
    Public Property ItemLabelOKRegex As String
        Get
            Return _ItemLabelOKRegex
        End Get
        Set(ByVal value As String)
            _ItemLabelOKRegex = value
        End Set
    End Property

    ''' <summary>
    ''' Hides the base property so that changing label editing through this class also enables or
    ''' disables append and rename, both of which call BeginEdit.
    ''' </summary>
    Overloads Property LabelEdit As Boolean
        Get
            Return MyBase.LabelEdit
        End Get
        Set(ByVal value As Boolean)
            MyBase.LabelEdit = value
            _AppendMenuItem.Enabled = value
            _RenameMenuItem.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Windows message that switches a window's redrawing on or off; only SuspendLayout and
    ''' ResumeLayout below send it.
    ''' </summary>
    Private WM_SETREDRAW As Integer = &HB

    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        ' Static locals keep the last clicked column and its direction between clicks. Example:
        ' clicking column 1 sorts ascending, clicking it again sorts descending, and clicking
        ' column 2 starts ascending again.
        Static preColumn As Integer = -1
        Static sortOrder As ListViewItemComparer.eSortOrder = ListViewItemComparer.eSortOrder.Asc

        If preColumn = e.Column Then
            If sortOrder = ListViewItemComparer.eSortOrder.Asc Then
                sortOrder = ListViewItemComparer.eSortOrder.Desc
            Else
                sortOrder = ListViewItemComparer.eSortOrder.Asc
            End If
        Else
            sortOrder = ListViewItemComparer.eSortOrder.Asc
        End If

        preColumn = e.Column
        ' Assigning a new comparer makes the ListView re-sort its items at once.
        Me.ListViewItemSorter = New ListViewItemComparer(preColumn, sortOrder)
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+A selects everything only when multiple selection is allowed.
        If e.Control And e.KeyCode = Keys.A Then
            If Me.MultiSelect Then
                SelectAll()
            End If
        End If
    End Sub

    'Functions--------------------------------------------------------------------
    Private Sub _RemoveMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RemoveMenuItem.Click
        If Not _CanItemRemove Then
            Return
        End If
        If Me.SelectedItems.Count = 0 Then
            Return
        End If
        If _ItemRemoveConfirm Then
            Dim message As String = String.Format("選択中の{0}アイテムを削除します。よろしいですか？", Me.SelectedItems.Count)
            ' Button2 makes No the default answer, so pressing Enter keeps the items.
            Dim result As MsgBoxResult = MessageBox.Show(message, "DOLログ見張り台", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = MsgBoxResult.No Then
                Return
            End If
        End If
        Me.RemoveSelectedItem()
    End Sub

    Private Sub _AppendMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _AppendMenuItem.Click
        If Not _CanItemAppend Then
            Return
        End If

        ' Snapshot of the current labels, used to pick a default name that is not already taken.
        Dim prevList As New List(Of String)
        For Each item As ListViewItem In Me.Items
            prevList.Add(item.Text)
        Next

        ' Numbering starts at 1 and takes the first number not already in use. Example: with
        ' NewItem1 and NewItem2 present, the new item is NewItem3. A name without %num% gets the
        ' number at its end once the bare name is taken: Group, then Group2.
        Dim defaultName As String = ItemLabelDefaultName
        Dim num As Integer = 1
        While prevList.Contains(defaultName.Replace("%num%", num))
            num += 1
            If Not defaultName.Contains("%num%") Then defaultName &= "%num%"
        End While
        Dim name As String = defaultName.Replace("%num%", num)

        Dim newItem As New ListViewItem(name)
        Me.Items.Add(newItem)
        ' The new label then goes through AfterLabelEdit; if the user leaves it unchanged, the
        ' generated name, which differs from every existing label, is validated as it stands.
        newItem.BeginEdit()
    End Sub

    Private Sub _RenameMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _RenameMenuItem.Click
        If Not _CanItemRename Then
            Return
        End If
        If Me.SelectedItems.Count = 0 Then
            Return
        End If
        ' Editing starts on the focused item, while the guard above only requires that some item
        ' be selected.
        Me.FocusedItem.BeginEdit()
    End Sub

    Private Sub _MoveUpMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MoveUpMenuItem.Click
        If Not _CanItemMove Then
            Return
        End If
        If Me.SelectedItems.Count = 0 Then
            Return
        End If
        ' If the top row is selected, the whole move is refused, which also keeps index - 1 from
        ' going below zero.
        If Me.Items(0).Selected Then
            Return
        End If

        Me.SuspendLayout()

        ' Indices are processed in ascending order so a contiguous block moves up as one. Example:
        ' with rows 2 and 3 selected, row 2 swaps with row 1, then row 3 swaps with row 2 (now
        ' holding old row 1), leaving the block at rows 1 and 2 and old row 1 at row 3.
        Dim indices(Me.SelectedIndices.Count - 1) As Integer
        Me.SelectedIndices.CopyTo(indices, 0)
        For i = 0 To indices.Length - 1
            Dim index As Integer = indices(i)
            Dim hasFocus As Boolean = Me.Items(index).Focused
            ' Both rows are replaced by clones rather than moved, so the moved row is reselected
            ' and given back the focus it had before the swap.
            Dim itemupper As ListViewItem = Me.Items(index).Clone
            Dim itemlower As ListViewItem = Me.Items(index - 1).Clone
            Me.Items(index) = itemlower
            Me.Items(index - 1) = itemupper
            itemupper.Selected = True
            itemupper.Focused = hasFocus
        Next

        Me.ResumeLayout()
    End Sub

    Private Sub _MoveDownMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _MoveDownMenuItem.Click
        If Not _CanItemMove Then
            Return
        End If
        If Me.SelectedItems.Count = 0 Then
            Return
        End If
        ' Mirrors the move-up rule: a selection that includes the last row cancels the move, so
        ' index + 1 stays in range.
        If Me.Items(Me.Items.Count - 1).Selected Then
            Return
        End If

        Me.SuspendLayout()

        Dim indices(Me.SelectedIndices.Count - 1) As Integer
        Me.SelectedIndices.CopyTo(indices, 0)
        ' Walks from the bottom up so a block moves down together. Example: with rows 1 and 2
        ' selected, row 2 swaps with row 3 first, then row 1 swaps with row 2.
        For i = indices.Length - 1 To 0 Step -1
            Dim index As Integer = indices(i)
            Dim hasFocus As Boolean = Me.Items(index).Focused
            Dim itemupper As ListViewItem = Me.Items(index).Clone
            Dim itemlower As ListViewItem = Me.Items(index + 1).Clone
            Me.Items(index) = itemlower
            Me.Items(index + 1) = itemupper
            itemupper.Selected = True
            itemupper.Focused = hasFocus
        Next

        Me.ResumeLayout()
    End Sub

    Private Sub CC_ListView_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles Me.BeforeLabelEdit
    End Sub

    Private Sub CC_ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles Me.AfterLabelEdit
        ' e.Item is the index of the edited row; item.Text still holds the old label because the
        ' edit has not been committed yet.
        Dim item As ListViewItem = CType(sender, ListView).Items(e.Item)
        Dim prevName As String = item.Text
        Dim newName As String = e.Label
        ' A Nothing label means the edit ended without a change, so the current text is validated
        ' instead.
        If e.Label Is Nothing Then newName = prevName

        Dim result As Boolean = False
        Dim message As String = ""
        ' Checks run in a fixed order: required, unique, forbidden characters, allowed characters,
        ' rejecting pattern, required pattern. The first failure sets the message and leaves the
        ' block through Exit Try, so only one message is shown.
        Try
            If ItemLabelRequireCheck AndAlso newName.Trim.Length = 0 Then
                message = ItemLabelMessageCaption + "を入力してください。"
                Exit Try
            End If

            If ItemLabelUniqueCheck Then
                For i = 0 To Me.Items.Count - 1
                    ' The edited row itself is skipped, so keeping its own name does not count as
                    ' a duplicate.
                    If i = e.Item Then Continue For
                    If newName = Me.Items(i).Text Then
                        message = newName + "は既に登録されています。"
                        Exit Try
                    End If
                Next
            End If

            If ItemLabelNGChars IsNot Nothing AndAlso ItemLabelNGChars.Length > 0 Then
                ' The escaped characters form one character class, so any single listed character
                ' anywhere in the label rejects it. For example, forbidden characters *? give the
                ' pattern [\*\?].
                Dim _regex As String = System.Text.RegularExpressions.Regex.Escape(ItemLabelNGChars)
                _regex = "[" + _regex + "]"
                Dim regex As New Regex(_regex)
                If regex.IsMatch(newName) Then
                    message = "禁止文字が使用されています。"
                    Exit Try
                End If
            End If

            If ItemLabelOKChars IsNot Nothing AndAlso ItemLabelOKChars.Length > 0 Then
                Dim _regex As String = System.Text.RegularExpressions.Regex.Escape(ItemLabelOKChars)
                ' The negated class matches any character outside the allowed set. For example,
                ' allowed characters abc reject abd because of the d. An empty label has no
                ' characters and passes this check.
                _regex = "[^" + _regex + "]"
                Dim regex As New Regex(_regex)
                If regex.IsMatch(newName) Then
                    message = "禁止文字が使用されています。"
                    Exit Try
                End If
            End If

            If ItemLabelNGRegex IsNot Nothing AndAlso ItemLabelNGRegex.Length > 0 Then
                ' IsMatch finds a match anywhere in the label, so a pattern needs ^ and $ to test
                ' the whole text.
                Dim regex As New Regex(ItemLabelNGRegex)
                If regex.IsMatch(newName) Then
                    message = newName + "は登録できません。"
                    Exit Try
                End If
            End If

            If ItemLabelOKRegex IsNot Nothing AndAlso ItemLabelOKRegex.Length > 0 Then
                Dim regex As New Regex(ItemLabelOKRegex)
                ' Without ^ and $, a pattern only has to match part of the label for the label to
                ' pass.
                If Not regex.IsMatch(newName) Then
                    message = newName + "は登録できません。"
                    Exit Try
                End If
            End If

            result = True
        Catch ex As System.Exception
            e.CancelEdit = True
            Return
        End Try

        If Not result Then
            ' The warning is attached to the list itself as a balloon tooltip, and cancelling the
            ' edit puts the previous text back.
            Dim tooltip As New ToolTip
            With tooltip
                .IsBalloon = True
                .Active = False
                .ToolTipIcon = ToolTipIcon.Warning
                .SetToolTip(Me, message)
                .Active = True
            End With
            e.CancelEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Used only with WM_SETREDRAW: a wParam of zero turns redrawing off, and a nonzero value turns
    ''' it back on.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SendMessageA(ByVal hWnd As IntPtr, ByVal wMsg As Short, ByVal wParam As Short, ByRef lParam As IntPtr) As Integer
    End Function

    Private _suspendCount As Integer = 0
    ''' <summary>
    ''' Removes every selected item without asking; the confirmation prompt lives in the menu
    ''' handler that calls this.
    ''' </summary>
    Friend Sub RemoveSelectedItem()
        Me.SuspendLayout()

        Dim indices(Me.SelectedIndices.Count - 1) As Integer
        Me.SelectedIndices.CopyTo(indices, 0)
        ' Sorting and then reversing makes removal run from the highest index to the lowest. With
        ' rows 1 and 3 selected, removing row 1 first would shift old row 3 to index 2; removing
        ' row 3 first keeps index 1 valid.
        Array.Sort(indices)
        Array.Reverse(indices)
        For Each i In indices
            Me.Items.RemoveAt(i)
        Next

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Passing False clears the selection on every item instead.
    ''' </summary>
    Friend Sub SelectAll(Optional ByVal selected As Boolean = True)
        Me.SuspendLayout()

        For Each item As ListViewItem In Me.Items
            item.Selected = selected
        Next

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The counter lets nested calls turn redrawing off once and back on only when the outermost
    ''' ResumeLayout runs, so each call here must be paired with one ResumeLayout.
    ''' </summary>
    Friend Sub SuspendLayout()
        If _suspendCount = 0 Then
            SendMessageA(Me.Handle, WM_SETREDRAW, 0, IntPtr.Zero)
        End If
        _suspendCount += 1
    End Sub

    Friend Sub ResumeLayout()
        _suspendCount -= 1
        If _suspendCount <= 0 Then
            ' Passing True supplies a nonzero wParam, which turns redrawing back on.
            SendMessageA(Me.Handle, WM_SETREDRAW, True, IntPtr.Zero)
        End If
    End Sub

    ''' <summary>
    ''' Orders items by the text of one column's subitem; column 0 is the item's own text.
    ''' </summary>
    Private Class ListViewItemComparer : Implements IComparer
        Private col As Integer
        Private sort As eSortOrder

        Public Sub New()
            col = 0
            sort = eSortOrder.Asc
        End Sub

        Public Sub New(ByVal columnIndex As Integer, ByVal sortOrder As eSortOrder)
            col = columnIndex
            sort = sortOrder
        End Sub

        Public Enum eSortOrder
            Asc
            Desc
        End Enum

        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' A row without a subitem for the column (an appended row has only its text) sorts
            ' as empty.
            Dim xText As String = If(col < CType(x, ListViewItem).SubItems.Count, CType(x, ListViewItem).SubItems(col).Text, "")
            Dim yText As String = If(col < CType(y, ListViewItem).SubItems.Count, CType(y, ListViewItem).SubItems(col).Text, "")
            If sort = eSortOrder.Asc Then
                ' String.Compare is culture-sensitive; descending order simply negates its result.
                Return String.Compare(xText, yText)
            Else
                Return -String.Compare(xText, yText)
            End If
        End Function
    End Class

End Class
