' A list view that shows one row per DOL.LogFilter, turning each filter's fields into text columns
' and keeping the filter itself in the row's Tag. Clicking a column header sorts by that column's
' text and flips between ascending and descending on repeated clicks. Ctrl+A selects every row.
' Bulk changes can be wrapped in its own SuspendLayout/ResumeLayout pair, which stops and resumes
' window repainting through WM_SETREDRAW and keeps a nesting count.
Imports System.Windows.Forms

Namespace CustomControl
Public Class FilterListView
    Inherits System.Windows.Forms.ListView

    ''' <summary>
    ''' Window message that switches repainting. A wParam of 0 stops drawing and a nonzero wParam
    ''' restarts it.
    ''' </summary>
    Private WM_SETREDRAW As Integer = &HB
    Private Declare Function SendMessageA Lib "user32.dll" (ByVal hWnd As IntPtr, _
     ByVal wMsg As Short, ByVal wParam As Short, ByRef lParam As IntPtr) As Integer

    ''' <summary>
    ''' Nesting depth of SuspendLayout calls. Only the first call turns drawing off.
    ''' </summary>
    Private _suspendCount As Integer = 0

    Public Sub New()
        MyBase.New()
    End Sub

    Friend Function AddItem(ByVal filterInfo As DOL.LogFilter) As Integer

        Dim item As System.Windows.Forms.ListViewItem = ConvertFilterInfoToItem(filterInfo)

        Me.Items.Add(item)

        Return Me.Items.Count - 1

    End Function

    ''' <summary>
    ''' The old row object is replaced outright by a freshly built one. The index must already exist
    ''' in Items.
    ''' </summary>
    Friend Sub SetItem(ByVal index As Integer, ByVal filterInfo As DOL.LogFilter)
        Dim item As System.Windows.Forms.ListViewItem = ConvertFilterInfoToItem(filterInfo)
        Me.Items.Item(index) = item
    End Sub

    ''' <summary>
    ''' Wrapping the loop in suspend and resume avoids one repaint per row. Passing False clears the
    ''' whole selection instead.
    ''' </summary>
    Friend Sub SelectAll(Optional ByVal selected As Boolean = True)
        Me.SuspendLayout()

        Dim item As ListViewItem
        For Each item In Me.Items
            item.Selected = selected
        Next

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Reading Me.Handle creates the window handle if it does not exist yet.
    ''' </summary>
    Friend Sub SuspendLayout()
        If _suspendCount = 0 Then
            SendMessageA(Me.Handle, WM_SETREDRAW, 0, Nothing)
        End If
        _suspendCount += 1
    End Sub

    Friend Sub ResumeLayout()
        _suspendCount -= 1
        ' Drawing is switched back on once every SuspendLayout has been matched by a ResumeLayout.
        ' For example, two suspends followed by one resume keep drawing off.
        If _suspendCount <= 0 Then
            SendMessageA(Me.Handle, WM_SETREDRAW, -1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds the columns in this order: enabled mark, RGB, log type, talker, message, match type,
    ''' sound. The Tag keeps the filter so callers can get it back from a row.
    ''' </summary>
    Private Function ConvertFilterInfoToItem(ByVal filterInfo As DOL.LogFilter) As System.Windows.Forms.ListViewItem
        Dim item As New ListViewItem
        Dim itemText As String = Nothing

        item.Tag = filterInfo

        item.ForeColor = filterInfo.LogColor

        'Enable or Disable
        item.Text = CStr(IIf(filterInfo.IsValid, "[ ]", "[x]"))

        'Log RGB
        itemText = ""
        ' A blank or whitespace-only RGB shows as "------" so the cell is not left empty.
        If filterInfo.LogRGB.Trim.Length = 0 Then
            '空ならダミー
            itemText = "------"
        Else
            itemText = filterInfo.LogRGB
        End If
        item.SubItems.Add(itemText)

        'Log Type
        itemText = ""
        ' Any LogType value not listed here leaves the cell as an empty string.
        Select Case filterInfo.LogType
            Case DOL.LogFilter.EnumLogType.All
                itemText = "----"
            Case DOL.LogFilter.EnumLogType.Chat
                itemText = "Chat"
            Case DOL.LogFilter.EnumLogType.Log
                itemText = "Log"
            Case DOL.LogFilter.EnumLogType.Recv
                itemText = "Recv"
            Case DOL.LogFilter.EnumLogType.Send
                itemText = "Send"
        End Select
        item.SubItems.Add(itemText)


        'Talker
        item.SubItems.Add(filterInfo.LogTalker)

        'Message
        item.SubItems.Add(filterInfo.LogMessage)

        'Match Type
        itemText = ""
        ' The match letter is followed by "*" when wildcards are on. For example, Regex with
        ' wildcard shows "R*", and Part without it shows "-".
        Select Case filterInfo.MatchType
            Case DOL.LogFilter.EnumMatchType.Left
                itemText = "L"
            Case DOL.LogFilter.EnumMatchType.Part
                itemText = "-"
            Case DOL.LogFilter.EnumMatchType.Regex
                itemText = "R"
        End Select
        If filterInfo.MatchWithWildcard Then
            itemText = itemText & "*"
        End If

        item.SubItems.Add(itemText)

        'Sound
        item.SubItems.Add(filterInfo.CallSound)

        Return item

    End Function


    Private Sub FilterListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        ' Static locals keep the last column and direction between clicks. Clicking column 2 sorts
        ' ascending, clicking it again sorts descending, and then clicking column 3 starts
        ' ascending.
        Static sortColumn As Integer = -1
        Static sortOrder As ListViewItemComparer.eSortOrder = ListViewItemComparer.eSortOrder.Asc

        If sortColumn = e.Column Then
            If sortOrder = ListViewItemComparer.eSortOrder.Asc Then
                sortOrder = ListViewItemComparer.eSortOrder.Desc
            Else
                sortOrder = ListViewItemComparer.eSortOrder.Asc
            End If
        Else
            sortOrder = ListViewItemComparer.eSortOrder.Asc
        End If
        sortColumn = e.Column

        ' Assigning a new sorter makes the list view re-sort its rows right away.
        Me.ListViewItemSorter = New ListViewItemComparer(sortColumn, sortOrder)

    End Sub

    Private Sub FilterListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.A Then
            SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Orders rows by the text of one subitem, where index 0 is the row's main text. The comparison
    ''' is text-based, so numbers sort as strings, for example "10" before "9".
    ''' </summary>
    Private Class ListViewItemComparer
        Implements IComparer

        Private col As Integer
        Private sort As eSortOrder

        Friend Enum eSortOrder
            Asc
            Desc
        End Enum

        Public Sub New()
            col = 0
            sort = eSortOrder.Asc
        End Sub

        Public Sub New(ByVal columnIndex As Integer, ByVal sortOrder As eSortOrder)
            col = columnIndex
            sort = sortOrder
        End Sub

        Private Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            If sort = eSortOrder.Asc Then
                Return String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                                CType(y, ListViewItem).SubItems(col).Text)
            Else
                ' Negating the ascending result reverses the order for descending sorts.
                Return -String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                                CType(y, ListViewItem).SubItems(col).Text)
            End If
        End Function

    End Class
End Class
End Namespace
