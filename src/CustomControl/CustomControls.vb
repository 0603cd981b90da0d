' Extends three WinForms controls and a tab page. The list box paints each ListBoxItem in its own
' font color. The rich text box groups edits between BeginUpdate and EndUpdate, which suspend
' redraw and then restore the caret and scroll position, following the bottom when it was already
' there. It also writes colored and hanging-indented text, swaps in its own word-break callback
' and turns a link click plus a double-click into LinkDoubleClicked. The tab control paints each
' MyTabPage in its TabColor, lets tabs be reordered by dragging (press in OnMouseDown, drag start
' in OnMouseMove, live reorder in OnDragOver) and can change tabs with the mouse wheel.
Imports System.Runtime.InteropServices

Namespace CustomControl
    Public Class ListBox
        Inherits System.Windows.Forms.ListBox

        Public Sub New()
            ' 描画モードを変更
            Me.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        End Sub

        ''' <summary>
        ''' Returns the index that Items.Add assigns, so callers can later pass it to SetItem.
        ''' </summary>
        Public Function AddItem(ByVal text As String, ByVal fontColor As Color, data As Object) As Integer
            Dim item As New ListBoxItem(text, fontColor, data)
            Return Me.Items.Add(item)
        End Function

        ''' <summary>
        ''' Replaces the entry at index with a new ListBoxItem; an index outside 0 to Items.Count -
        ''' 1 makes the Items indexer throw.
        ''' </summary>
        Public Function SetItem(ByVal index As Integer, ByVal text As String, ByVal fontColor As Color, data As Object) As Integer
            Dim item As New ListBoxItem(text, fontColor, data)
            Me.Items(index) = item
        End Function

        ''' <summary>
        ''' Runs only because the constructor sets OwnerDrawFixed; without it the list would show
        ''' each item's ToString in the default color.
        ''' </summary>
        Private Sub ListBox_DrawItem(ByVal sender As [Object], ByVal e As DrawItemEventArgs) Handles Me.DrawItem
            '描画するアイテムがない場合
            e.DrawBackground()
            ' Index is -1 when the box is painted with no item to draw, for example while an empty
            ' list has focus.
            If e.Index = -1 Then
                Return
            End If
            Dim targetList As JALMERIX.CustomControl.ListBox = DirectCast(sender, JALMERIX.CustomControl.ListBox)
            If targetList.Items.Count = 0 Then
                Return
            End If


            Dim row As ListBoxItem
            ' Only items whose exact type is ListBoxItem get text; any other object, including a
            ' subclass, gets just the background and the focus rectangle.
            If targetList.Items(e.Index).[GetType]().Equals(GetType(ListBoxItem)) Then
                Dim brushFore As SolidBrush
                row = DirectCast(targetList.Items(e.Index), ListBoxItem)
                ' A new brush per item so each row can have its own color; it is disposed straight
                ' after drawing.
                brushFore = New SolidBrush(row.fontColor)
                e.Graphics.DrawString(row.Text, e.Font, brushFore, e.Bounds)
                brushFore.Dispose()
                brushFore = Nothing
            End If

            e.DrawFocusRectangle()
        End Sub
    End Class

    Public Class ListBoxItem

        Enum MatchTypes
            Part = 0
            Regex
        End Enum

        Enum LogTypes
            Unselected
            Chat
            Send
            Recv
            Log
        End Enum

#Region "Field"
        Private _fontColor As Color
        Private _text As String
        Private _data As Object
#End Region

#Region "Property"
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property
        Public Property fontColor() As Color
            Get
                Return Me._fontColor
            End Get
            Set(ByVal value As Color)
                Me._fontColor = value
            End Set
        End Property
        Public Property Data() As Object
            Get
                Return Me._data
            End Get
            Set(ByVal value As Object)
                Me._data = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New(ByVal text As String, ByVal fontColor As Color, data As Object)
            _text = text
            _fontColor = fontColor
            _data = data
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' The list box shows and searches items by ToString, so returning the text makes plain
        ''' list behavior use the same text as the owner draw.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _text
        End Function
#End Region

    End Class
End Namespace

Public Class MyRichTextBox
    Inherits RichTextBox
#Region "Field"
    Dim _graphics As System.Drawing.Graphics
#End Region
#Region "Method"

    ' 置き換え
    Private Delegate Function EditWordBreakProc(ByVal lpch As IntPtr, ByVal ichCurrent As Integer, ByVal cch As Integer, ByVal code As Integer) As Integer
    Private Const EM_SETWORDBREAKPROC As Integer = 208
    Private Const EM_GETWORDBREAKPROC As Integer = 209
    Private Declare Function SendMessageA Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Short, wParam As Short, ByRef lParam As IntPtr) As Integer
    Private Declare Function SendMessageSet Lib "user32" Alias "SendMessageW" (ByVal hWndControl As IntPtr, ByVal msgId As Integer, ByVal wParam As IntPtr, ByVal lParam As EditWordBreakProc) As IntPtr
    Private Declare Function SendMessageGet Lib "user32" Alias "SendMessageW" (ByVal hWndControl As IntPtr, ByVal msgId As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As EditWordBreakProc
    ''' <summary>
    ''' Holds the callback that was installed before SetProc, so UnsetProc can put it back.
    ''' </summary>
    Private m_PrevProc As EditWordBreakProc
    ''' <summary>
    ''' Keeping the delegate in a field keeps it from being garbage collected while the native
    ''' control still holds a pointer to it.
    ''' </summary>
    Private m_CurrentProc As EditWordBreakProc
    ''' <summary>
    ''' Returns the position it was asked about for every code, so each word-break query gets back
    ''' its own starting point.
    ''' </summary>
    Public Function MyEditWordBreakProc(ByVal lpch As IntPtr, ByVal ichCurrent As Integer, ByVal cch As Integer, ByVal code As Integer) As Integer
        Return ichCurrent
    End Function
    ''' <summary>
    ''' Reading the old callback must come before setting the new one, or m_PrevProc would capture
    ''' this class's own callback.
    ''' </summary>
    Private Sub SetProc()
        m_CurrentProc = New EditWordBreakProc(AddressOf MyEditWordBreakProc)
        m_PrevProc = SendMessageGet(Me.Handle, EM_GETWORDBREAKPROC, System.IntPtr.Zero, System.IntPtr.Zero)
        SendMessageSet(Me.Handle, EM_SETWORDBREAKPROC, System.IntPtr.Zero, m_CurrentProc)
    End Sub
    Private Sub UnsetProc()
        SendMessageSet(Me.Handle, EM_SETWORDBREAKPROC, System.IntPtr.Zero, m_PrevProc)
    End Sub

#End Region
    Sub New()
        ' Reading Me.Handle in SetProc creates the window handle here, during construction.
        _graphics = Me.CreateGraphics()
        SetProc()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Graphics from the constructor holds a device context until it is disposed.
        If disposing Then _graphics.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private Sub Test()

    End Sub
#Region "Field"
    Private WM_SETREDRAW As Int32 = 11
    Private _isUpdating As Boolean = False
    Private _beforeSelectionStart As Int32 = 0
    Private _beforeSelectionLength As Int32 = 0
    Private _beforeIsSelectedEnd As Boolean = False
    Private _isScrollBottom As Boolean = False
    Private _scrollPos As Int32 = 0

    Private _isLinkClicking As Boolean = False
    ' LinkClicked comes before the MouseDown of the same press.
    Private _isLinkPressed As Boolean = False
    Private _linkClickedEventArgs As LinkClickedEventArgs
#End Region

#Region "Property"
    ''' <summary>
    ''' Setting the style builds a new Font from the current one, so family and size are kept and
    ''' only the style changes.
    ''' </summary>
    Public Property SelectionFontStyle() As System.Drawing.FontStyle
        Get
            ' A selection of mixed fonts has no SelectionFont; the box's own font stands for it.
            Return If(MyBase.SelectionFont, MyBase.Font).Style
        End Get
        Set(ByVal value As FontStyle)
            MyBase.SelectionFont = New Font(If(MyBase.SelectionFont, MyBase.Font), value)
        End Set
    End Property
    Public Property AutoScrollEnabled As Boolean = True
#End Region

    ''' <summary>ボトム表示か</summary>
    Public Function IsBottom() As Boolean
        Return ScrollBarControl.IsBottom(Me)
    End Function

    ''' <summary>
    ''' 更新を開始します
    ''' </summary>    
    Public Function BeginUpdate() As Boolean
        If _isUpdating = True Then
            Return False
        End If
        _isUpdating = True

        ' 再描画を無効にする
        SendMessageA(Me.Handle, WM_SETREDRAW, 0, 0)

        _beforeSelectionStart = Me.SelectionStart
        _beforeSelectionLength = Me.SelectionLength
        ' Records whether the caret sits at the very end, so EndUpdate can move it to the new end
        ' instead of the old offset.
        If (Me.SelectionStart = Me.TextLength) Then
            _beforeIsSelectedEnd = True
        Else
            _beforeIsSelectedEnd = False
        End If

        ' Records whether the view was at the bottom, so EndUpdate can keep following new text;
        ' the position saved below is used otherwise.
        If (Me.IsBottom()) Then
            _isScrollBottom = True
        Else
            _isScrollBottom = False

            _scrollPos = ScrollBarControl.GetVScrollPos(Me)
        End If
        _scrollPos = ScrollBarControl.GetVScrollPos(Me)
        Return True
    End Function

    ''' <summary>
    ''' 更新を終了します
    ''' </summary>
    Public Function EndUpdate() As Boolean
        If _isUpdating = False Then
            Return False
        End If

        If _beforeIsSelectedEnd Then
            ' Example: caret at 120 of 120 characters, then 30 characters appended; the caret goes
            ' to 150 rather than back to 120.
            Me.Select(Me.TextLength, 0)
        Else
            Me.Select(_beforeSelectionStart, _beforeSelectionLength)
        End If

        ' With AutoScrollEnabled off, the saved position is always restored, even when the view
        ' had been at the bottom.
        If Me.AutoScrollEnabled Then
            If _isScrollBottom Then
                ScrollBarControl.ScrollToBottom(Me)
            Else
                ScrollBarControl.SetVScrollPos(Me, _scrollPos)
            End If
        Else
            ScrollBarControl.SetVScrollPos(Me, _scrollPos)
        End If

        ' 再描画を有効にする
        SendMessageA(Me.Handle, WM_SETREDRAW, -1, 0)

        ' Redraw was off during the update, so the control must be invalidated to repaint what
        ' changed.
        Me.Invalidate()

        _isUpdating = False

        Return True
    End Function


    ''' <summary>
    ''' テキストを書き込む
    ''' </summary>
    ''' <param name="text">書き込む文字列</param>
    Public Overloads Sub AppendText(ByVal text As String)
        MyBase.AppendText(text)
    End Sub

    ''' <summary>
    ''' 指定した色でテキストを書き込む
    ''' </summary>
    ''' <param name="text">書き込む文字列</param>
    ''' <param name="color">色</param>
    Public Overloads Sub AppendText(ByVal text As String, ByVal color As Color)
        ' Moving to an empty selection at the end makes the color set next apply to the inserted
        ' text and not to any text the user had selected.
        Me.Select(Me.TextLength, 0)
        Me.SelectionColor = color
        Me.AppendText(text)

    End Sub

    ''' <summary>
    ''' 行末に追記をする(ぶら下がりインデント)
    ''' </summary>
    Public Sub AppendHangingText(leftPart As String, rightPart As String, Optional leftPartStyle As System.Drawing.FontStyle = Drawing.FontStyle.Regular, Optional rightPartStyle As System.Drawing.FontStyle = Drawing.FontStyle.Regular)
        Me.Select(Me.TextLength, 0)
        Dim defaultColor As System.Drawing.Color = Me.SelectionColor
        Dim indent As Integer = 0
        ' Hanging indent is the Shift_JIS byte count of the left part times 7. Example: "ID: " is
        ' 4 bytes, giving 28; a full-width character counts as 2 bytes.
        indent = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(leftPart) * 7

        ' Splits on CR only; with CRLF input each later piece starts with an LF, which is removed
        ' before it is appended.
        Dim tempHangingText() As String = rightPart.Split(New Char() {ControlChars.Cr})
        Me.SelectionIndent = 0
        ' The first line starts at the margin, and any wrapped lines of that paragraph hang by the
        ' width of the left part.
        Me.SelectionHangingIndent = indent
        Me.SelectionFont = New Font(Me.SelectionFont, leftPartStyle)
        Me.AppendText(leftPart)
        Me.SelectionFont = New Font(Me.SelectionFont, rightPartStyle)
        ' Split always returns at least one element, so the first piece exists even for an empty
        ' right part.
        Me.AppendText(tempHangingText(0))
        If tempHangingText.Length >= 1 Then
            ' Each further piece starts a new paragraph indented by the same amount, in the color
            ' captured before writing began. Example: right part "a" CR LF "b" gives "a" after the
            ' left part, then "b" on its own indented line.
            For i As Integer = 1 To tempHangingText.Length - 1
                Me.AppendText(ControlChars.NewLine)
                Me.SelectionIndent = indent
                Me.SelectionColor = defaultColor
                Me.SelectionFont = New Font(Me.SelectionFont, rightPartStyle)
                Me.AppendText(tempHangingText(i).Replace(ControlChars.Lf, ""))
            Next
        End If
    End Sub


    ''' <summary>
    ''' スクロールする
    ''' </summary>
    Function Scroll(ByVal pos As Integer) As Integer
        ScrollBarControl.SetVScrollPos(Me, pos)
        Return ScrollBarControl.SetVScrollPos(Me, pos)
    End Function

    ''' <summary>
    ''' スクロールバー操作用クラス(もどき)
    ''' </summary>
    Private Class ScrollBarControl

        Enum Direction As Short
            Horizonal
            Vertical
        End Enum

        Enum WM
            WM_WSCROLL = 276 '&H114
            WM_VSCROLL = 277  '&H115
        End Enum

        Enum WM_VSCROLL_SB
            SB_LINEUP = 0
            SB_LINEDOWN = 1
            SB_PAGEUP = 2
            SB_PAGEDOWN = 3
            SB_THUMBPOSITION = 4
            SB_THUMBTRACK = 5
            SB_TOP = 6
            SB_BOTTOM = 7
            SB_ENDSCROLL = 8
        End Enum

        <DllImport("user32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
        Private Shared Function GetScrollPos(ByVal hWnd As IntPtr, ByVal nbar As Int16) As Integer
        End Function
        <DllImport("user32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
        Private Shared Function SetScrollPos(ByVal hWnd As IntPtr, ByVal nbar As Integer, ByVal pos As Integer, ByVal redraw As Boolean) As Integer
        End Function
        <DllImport("user32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
        Private Shared Function GetScrollRange(ByVal hWnd As IntPtr, ByVal nbar As Int16, ByRef minimum As Integer, ByRef maximum As Integer) As Boolean
        End Function

        <DllImport("User32", SetLastError:=True, CharSet:=CharSet.Auto)> _
        Private Shared Function SendMessageA(ByVal hWnd As System.IntPtr, ByVal uMsg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        End Function

        Public Shared Sub ScrollToTop(ByRef control As System.Windows.Forms.Control)
            SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_TOP, 0)
        End Sub
        Public Shared Sub ScrollToBottom(ByRef control As System.Windows.Forms.Control)
            SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_BOTTOM, 0)
        End Sub
        Public Shared Function IsTop(ByRef control As System.Windows.Forms.Control) As Boolean
            Return 0 = Common.ScrollBar.GetVScrollPos(control)
        End Function
        ''' <summary>
        ''' At the bottom when the range maximum fits within client height plus position. Example:
        ''' max 500, height 200, position 300 gives 500 &lt;= 500, so True.
        ''' </summary>
        Public Shared Function IsBottom(ByRef control As System.Windows.Forms.Control) As Boolean
            Dim min As Integer = 0
            Dim max As Integer = 0
            Dim height As Integer = 0
            Dim scrollPos As Integer = 0

            height = control.ClientSize.Height
            ScrollBarControl.GetScrollRange(control.Handle, Direction.Vertical, min, max)
            scrollPos = ScrollBarControl.GetVScrollPos(control)
            If (max <= height + scrollPos) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Shared Function GetVScrollPos(ByRef control As System.Windows.Forms.Control) As Integer
            ' Bar selector value for the vertical bar in GetScrollPos.
            Const SB_VERT As Int16 = 1
            Return GetScrollPos(control.Handle, SB_VERT)
        End Function
        Public Shared Function GetHScrollPos(ByRef control As System.Windows.Forms.Control) As Integer
            Const SB_HORZ As Int16 = 0

            Return GetScrollPos(control.Handle, SB_HORZ)
        End Function
        Public Shared Function SetVScrollPos(ByRef control As System.Windows.Forms.Control, ByVal pos As Integer) As Integer
            Try
                ' Packs SB_THUMBPOSITION into the low word of wParam and the target position into
                ' the high word. Example: pos 10 gives 10 << 16 Or 4 = 655364.
                Return SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_THUMBPOSITION Or pos << 16, CType(IntPtr.Zero, Int32))
            Catch ex As Exception
                Return 0
            End Try
        End Function

        Public Shared Sub LineScroll(ByRef control As System.Windows.Forms.Control, ByVal lines As Integer)
            Const EM_LINESCROLL As Integer = &HB6

            ' Scrolls vertically by the given number of lines, with negative values scrolling up;
            ' wParam 0 means no horizontal scrolling.
            Call SendMessageA(control.Handle, EM_LINESCROLL, 0, lines)
        End Sub

    End Class


#Region "LinkDoubleClick"
    Public Event LinkDoubleClicked(ByVal sender As Object, ByVal e As LinkClickedEventArgs)

    ''' <summary>
    ''' Saves the args and sets both flags; the MouseDown that follows clears _isLinkPressed, and a
    ''' later double-click reads _linkClickedEventArgs.
    ''' </summary>
    Private Sub MyRichTextBox_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Me.LinkClicked
        _linkClickedEventArgs = e
        _isLinkClicking = True
        _isLinkPressed = True
    End Sub

    Private Sub MyRichTextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' A double-click raises LinkDoubleClicked only if its first press was on a link, and it
        ' passes the args of that link click. Any double-click, and any single press off a
        ' link, clears the flag, whatever the button.
        If e.Clicks = 2 Then
            If _isLinkClicking AndAlso e.Button = MouseButtons.Left Then
                RaiseEvent LinkDoubleClicked(sender, _linkClickedEventArgs)
            End If
            _isLinkClicking = False
        ElseIf Not _isLinkPressed Then
            _isLinkClicking = False
        End If
        _isLinkPressed = False
    End Sub
#End Region
End Class

Partial Public Class MyTabControl
    Inherits System.Windows.Forms.TabControl

    Private mouseDownPointX As Integer = 0
    Private mouseDownPointY As Integer = 0
    Private dragBoxFromMouseDown As Rectangle = Rectangle.Empty

    Public Sub New()
        MyBase.DrawMode = TabDrawMode.OwnerDrawFixed
        ' Typed page collection bound to this control; its Item getters cast to MyTabPage, so a
        ' plain TabPage in the control makes them throw.
        _tabPages = New MyTabPages(Me)
        ' Needed so the control can accept the MyTabPage dragged from its own tabs.
        Me.AllowDrop = True

        ClearDragTarget()
    End Sub

    Private _tabPages As MyTabPages

    Public Class MyTabPages
        Inherits TabControl.TabPageCollection

        Public Sub New(ByVal owner As TabControl)
            MyBase.New(owner)
        End Sub

        Public Overloads Sub Add(ByVal text As String)
            Dim page As New MyTabPage()
            page.Text = text
            MyBase.Add(page)
        End Sub

        Public Overloads Sub Add(ByVal text As String, ByVal tabColor As Color)
            Dim page As New MyTabPage()
            page.Text = text
            page.TabColor = tabColor
            MyBase.Add(page)
        End Sub

        Public Overloads Sub Add(ByVal name As String, ByVal text As String)
            Dim page As New MyTabPage()
            page.Name = name
            page.Text = text
            MyBase.Add(page)
        End Sub

        Public Overloads Sub Add(ByVal name As String, ByVal text As String, ByVal tabColor As Color)
            Dim page As New MyTabPage()
            page.Name = name
            page.Text = text
            page.TabColor = tabColor
            MyBase.Add(page)
        End Sub

        Public Overloads Sub Add(ByVal tabPage As MyTabPage)
            MyBase.Add(tabPage)
        End Sub

        Public Overloads Sub AddRange(ByVal tabPages As MyTabPage())
            MyBase.AddRange(tabPages)
        End Sub

        ''' <summary>
        ''' Both Item overloads throw InvalidCastException when the page at that index or key is not
        ''' a MyTabPage.
        ''' </summary>
        Public Overloads Property Item(ByVal index As Integer) As MyTabPage
            Get
                Return DirectCast(MyBase.Item(index), MyTabPage)
            End Get
            Set(ByVal value As MyTabPage)
                MyBase.Item(index) = value
            End Set
        End Property

        Public Overloads ReadOnly Property Item(ByVal key As String) As MyTabPage
            Get
                Return DirectCast(MyBase.Item(key), MyTabPage)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callers of this control get the typed MyTabPages, but code that reaches it as a plain
    ''' TabControl still gets the base collection.
    ''' </summary>
    Public ReadOnly Property TabPages() As MyTabPages
        Get
            Return _tabPages
        End Get
    End Property

    ''' <summary>
    ''' Reorders live while dragging: the dragged page is taken out and put in at the index of the
    ''' tab under the pointer. Example: tabs A, B, C with A dragged over C gives B, C, A; with C
    ''' dragged over A it gives C, A, B.
    ''' </summary>
    Protected Overrides Sub OnDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragOver(e)

        Dim p As New Point(e.X, e.Y)
        ' DragEventArgs gives screen coordinates, and GetTabRect works in client coordinates.
        p = PointToClient(p)
        Dim mp As MyTabPage = GetMyTabPageByTab(p)
        If mp IsNot Nothing Then
            If e.Data.GetDataPresent(GetType(MyTabPage)) Then
                e.Effect = DragDropEffects.Move
                Dim dp As MyTabPage = DirectCast(e.Data.GetData(GetType(MyTabPage)), MyTabPage)
                Dim sourceIndex As Integer = Me.FindIndex(dp), targetIndex As Integer = FindIndex(mp)
                ' After one reorder the dragged tab sits under the pointer, so later DragOver
                ' calls see equal indexes and leave the order alone.
                If sourceIndex <> targetIndex Then
                    Dim copyPages As New ArrayList
                    For i As Integer = 0 To TabPages.Count - 1
                        If i <> sourceIndex Then
                            copyPages.Add(TabPages(i))
                        End If
                    Next
                    copyPages.Insert(targetIndex, dp)

                    ' Rebuilding through Clear and AddRange is what applies the new order;
                    ' SelectedTab is then set again since clearing changes the selection.
                    Me.TabPages.Clear()
                    Me.TabPages.AddRange(DirectCast(copyPages.ToArray(GetType(MyTabPage)), MyTabPage()))

                    SelectedTab = dp
                End If
            End If
        Else
            ' Drops are refused anywhere but over a tab header.
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)

        ' A drag starts only once the pointer leaves the box stored at mouse-down, so small
        ' movements during a click do not start one.
        If dragBoxFromMouseDown <> Rectangle.Empty AndAlso Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then
            If Me.TabCount <= 1 Then
                Return
            End If

            ' The tab under the original press is used, not the one under the current pointer.
            Dim p As New Point(mouseDownPointX, mouseDownPointY)
            Dim mp As MyTabPage = GetMyTabPageByTab(p)

            If mp IsNot Nothing Then
                ' DoDragDrop blocks until the drop ends; OnDragOver does the reordering while it
                ' runs.
                Me.DoDragDrop(mp, DragDropEffects.All)
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)

        ClearDragTarget()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)

        ClearDragTarget()
    End Sub

    ''' <summary>
    ''' Rectangle.Empty is the "no drag pending" marker that OnMouseMove tests.
    ''' </summary>
    Private Sub ClearDragTarget()
        dragBoxFromMouseDown = Rectangle.Empty
        mouseDownPointX = 0
        mouseDownPointY = 0
    End Sub

    ''' <summary>
    ''' Only a single left press arms a drag; double-clicks and other buttons leave the drag target
    ''' cleared.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)

        Me.ClearDragTarget()

        If e.Button = MouseButtons.Left Then
            If e.Clicks >= 2 Then
                Return
            End If
            Me.SetupDragTarget(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first tab whose header rectangle contains the client point, or Nothing when the
    ''' point is off every tab.
    ''' </summary>
    Private Function GetMyTabPageByTab(ByVal pt As Point) As MyTabPage
        Dim mp As MyTabPage = Nothing
        For i As Integer = 0 To Me.TabPages.Count - 1
            If GetTabRect(i).Contains(pt) Then
                mp = DirectCast(Me.TabPages(i), MyTabPage)
                Exit For
            End If
        Next
        Return mp
    End Function

    ''' <summary>
    ''' Returns the position of the page in TabPages, or -1 if it is not there.
    ''' </summary>
    Private Function FindIndex(ByVal page As MyTabPage) As Integer
        For i As Integer = 0 To TabPages.Count - 1
            If Me.TabPages(i).Equals(page) Then
                Return i
            End If
        Next

        Return -1
    End Function

    Public Property TabChangeByMouseWheel As Boolean = False

    ''' <summary>
    ''' The setter discards every value, so owner drawing set in the constructor cannot be turned
    ''' off through this property.
    ''' </summary>
    Public Shadows Property DrawMode() As Object
        Get
            Return MyBase.DrawMode
        End Get
        Set(ByVal value As Object)
        End Set
    End Property

    ''' <summary>
    ''' Fills the whole tab rectangle with the page's TabColor, then centers the text in the page's
    ''' ForeColor; all three GDI objects are disposed after drawing.
    ''' </summary>
    Private Sub TabControlEx_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        Dim ownerControl As MyTabControl = DirectCast(sender, MyTabControl)
        Dim page As MyTabPage = DirectCast(ownerControl.TabPages(e.Index), MyTabPage)
        Dim brushFore As New Drawing.SolidBrush(page.ForeColor)
        Dim brushBack As New Drawing.SolidBrush(page.TabColor)
        e.Graphics.FillRectangle(brushBack, e.Bounds)
        Dim rect As New RectangleF(e.Bounds.X, (e.Bounds.Y), e.Bounds.Width, e.Bounds.Height)
        Dim rectSFMT As New StringFormat
        rectSFMT.Alignment = StringAlignment.Center
        rectSFMT.LineAlignment = StringAlignment.Center

        e.Graphics.DrawString(page.Text, e.Font, brushFore, rect, rectSFMT)
        brushFore.Dispose()
        brushBack.Dispose()
        rectSFMT.Dispose()
    End Sub

    Private Sub MyTabControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If TabChangeByMouseWheel = False Then
            Return
        End If
        ' A positive delta (wheel up) selects the previous tab, otherwise the next; the index
        ' stays between 0 and TabCount - 1.
        If e.Delta > 0 Then
            If SelectedIndex > 0 Then SelectedIndex -= 1
        Else
            If SelectedIndex < TabCount - 1 Then SelectedIndex += 1
        End If
    End Sub
End Class
Public Class MyTabPage
    Inherits TabPage

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Defaults to the system control color, so a page with no color set is painted like a normal
    ''' tab background.
    ''' </summary>
    Private _TabColor As Color = System.Drawing.SystemColors.Control
    Public Property TabColor() As Color
        Get
            Return _TabColor
        End Get
        Set(ByVal Value As Color)
            _TabColor = Value
        End Set
    End Property

End Class
