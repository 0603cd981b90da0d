' Extends RichTextBox with batched, redraw-free appending of colored lines that have a hanging
' indent, plus an event for a double click on a link. BeginUpdate turns drawing off and saves the
' selection and scroll state. Between BeginUpdate and EndUpdate, AppendHangingText either writes
' straight into the box or, when the batch began on an empty box, buffers the line as RTF in the
' nested RTFConverter. EndUpdate sets the whole buffered document with one Rtf assignment, then
' restores selection and scrolling and turns drawing back on. Each BeginUpdate must be paired with
' an EndUpdate, and a second BeginUpdate before EndUpdate is refused.
Imports System.Runtime.InteropServices

Imports System.Text
Imports System.Text.RegularExpressions

Public Class CC_RichTextBox
    Inherits RichTextBox

    ''' <summary>
    ''' contains GDI+
    ''' </summary>


    Private _graphics As System.Drawing.Graphics
    ''' <summary>
    ''' Non-null only from a BeginUpdate that found the box empty until the next EndUpdate; while it
    ''' is set, AppendHangingText buffers lines here instead of writing to the box.
    ''' </summary>
    Private _RTFConverter As RTFConverter

    ''' <summary>
    ''' rtFの追加コントロール
    ''' </summary>
#Region "Spell off for RichTextBox"
    ' spell off for RichTextBox
    <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SendMessageA(ByVal hWnd As IntPtr, ByVal wMsg As Short, ByVal wParam As Short, ByRef lParam As IntPtr) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SendMessageW", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SendMessageSet(ByVal hWndControl As IntPtr, ByVal msgId As Int32, ByVal wParam As IntPtr, ByVal lParam As EditWordBreakProc) As IntPtr
    End Function
    <DllImport("user32", EntryPoint:="SendMessageW", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SendMessageGet(ByVal hWndControl As IntPtr, ByVal msgId As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As EditWordBreakProc
    End Function
    ''' <summary>
    ''' Edit-control messages that set and read the procedure the control calls to find word breaks.
    ''' </summary>
    Private Const EM_SETWORDBREAKPROC As Integer = 208
    Private Const EM_GETWORDBREAKPROC As Integer = 209

    ''' <summary>
    ''' Holds the procedure that was in place before SetProc, so UnsetProc can put it back.
    ''' </summary>
    Private m_PrevProc As EditWordBreakProc
    ''' <summary>
    ''' Kept in a field so the delegate handed to native code is not garbage-collected while the
    ''' control can still call it.
    ''' </summary>
    Private m_CurrentProc As EditWordBreakProc

    'EditControl用コールバック関数 
    Public Function MyEditWordBreakProc(ByVal lpch As IntPtr, ByVal ichCurrent As Integer, ByVal cch As Integer, ByVal code As Integer) As Integer
        ' Answers every request with the position it was given, so the control's own word-break
        ' rules are not used.
        Return ichCurrent
    End Function

    'プロシージャのセットをするための関数 
    Private Sub SetProc()
        m_CurrentProc = New EditWordBreakProc(AddressOf MyEditWordBreakProc)
        ' The current procedure is read before it is replaced; reading it afterwards would only
        ' return MyEditWordBreakProc.
        m_PrevProc = SendMessageGet(Handle, EM_GETWORDBREAKPROC, System.IntPtr.Zero, System.IntPtr.Zero)
        SendMessageSet(Handle, EM_SETWORDBREAKPROC, System.IntPtr.Zero, m_CurrentProc)
    End Sub

    'プロシージャの解除をするための関数 
    Private Sub UnsetProc()
        ' Relies on SetProc having run first, since m_PrevProc is only filled there.
        SendMessageSet(Handle, EM_SETWORDBREAKPROC, System.IntPtr.Zero, m_PrevProc)
    End Sub
#End Region

    ''' <summary>
    ''' When False, EndUpdate restores the saved scroll position even if the view was at the bottom.
    ''' </summary>
    Friend AutoScrollEnabled As Boolean = True

    ''' <summary>
    ''' Window message that stops drawing when wParam is 0 and resumes it when wParam is nonzero.
    ''' </summary>
    Private WM_SETREDRAW As Integer = &HB

    ''' <summary>
    ''' Blocks nested batches; it is set by BeginUpdate and cleared only at the end of EndUpdate.
    ''' </summary>
    Private _isUpdating As Boolean = False

    'update後、元に戻す値
    Private _beforeSelectionStart As Integer = 0
    Private _beforeSelectionLength As Integer = 0
    ''' <summary>
    ''' True when the caret was at the end of the text, so EndUpdate moves it to the new end after
    ''' the batch's appends.
    ''' </summary>
    Private _beforeIsSelectedEnd As Boolean = False

    ''' <summary>
    ''' When the view was at the bottom before the batch, EndUpdate scrolls to the new bottom rather
    ''' than to the old position.
    ''' </summary>
    Private _isScrollBottom As Boolean = False
    Private _scrollPos As Integer = 0

    Private Delegate Function EditWordBreakProc(ByVal lpch As IntPtr, ByVal ichCurrent As Integer, ByVal cch As Integer, ByVal code As Integer) As Integer


    ''' <summary>
    ''' 拡張 : RichtextBoxへの追加を一度に行う。ネストはできない
    ''' </summary>

    Public Sub New()

        MyBase.New()
        Me._graphics = Me.CreateGraphics()
        ' SetProc reads Handle, so the native window exists from construction onward.
        SetProc()

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Graphics from the constructor holds a device context until it is disposed.
        If (disposing) Then Me._graphics.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub Test()


    End Sub

#Region "Font property"
    Property SelectionFontStyle() As System.Drawing.FontStyle
        Get
            ' A selection of mixed fonts has no SelectionFont; the box's own font stands for it.
            Return If(Me.SelectionFont, Me.Font).Style
        End Get
        Set(ByVal value As System.Drawing.FontStyle)
            ' Keeps the family and size of the selection's font, or of the box's font when the
            ' selection mixes fonts, and changes only the style.
            Me.SelectionFont = New System.Drawing.Font(If(Me.SelectionFont, Me.Font), value)
        End Set
    End Property

#End Region

    Public Function IsBottom() As Boolean
        Return L3.ScrollBarControler.IsBottom(Me)

    End Function

    Public Function BeginUpdate() As Boolean

        ' Returns False without touching any state when a batch is already open; calling EndUpdate
        ' for this refused attempt would close the outer batch.
        If Me._isUpdating Then
            Return False
        End If
        Me._isUpdating = True

        ' Drawing stays off until EndUpdate, so appends in between do not repaint line by line.
        SendMessageA(Me.Handle, CType(WM_SETREDRAW, Short), 0, CType(0, IntPtr))

        Me._beforeSelectionStart = Me.SelectionStart
        Me._beforeSelectionLength = Me.SelectionLength
        ' A caret at TextLength is at the end, for example SelectionStart 120 in a 120-character
        ' text.
        If (Me.SelectionStart = Me.TextLength) Then
            Me._beforeIsSelectedEnd = True
        Else
            Me._beforeIsSelectedEnd = False
        End If

        If (L3.ScrollBarControler.IsBottom(Me)) Then
            Me._isScrollBottom = True
        Else
            Me._isScrollBottom = False
            Me._scrollPos = L3.ScrollBarControler.GetVScrollPos(Me)
        End If

        Me._scrollPos = L3.ScrollBarControler.GetVScrollPos(Me)

        ' A buffer is made only for an empty box, because the buffered RTF replaces the whole
        ' document at EndUpdate; on a non-empty box, appends go straight in.
        If (TextLength = 0) Then
            Me._RTFConverter = New RTFConverter(Me)
            Return True
        Else
            Return True
        End If

    End Function

    Public Function EndUpdate() As Boolean

        If (Not Me._isUpdating) Then
            Return False
        End If

        ' TextLength is still 0 here when appends were buffered. A failure building or setting the
        ' RTF is logged, the buffered lines are not shown, and False is returned.
        Dim result As Boolean = True
        If (Me._RTFConverter IsNot Nothing AndAlso TextLength = 0) Then
            Try
                Me.Rtf = Me._RTFConverter.GetRTF()

            Catch ex As Exception
                L3.Logger.Log(LogLevels.ErrorLog, ex.ToString)
                result = False
            End Try
        End If
        ' The buffer belongs to this batch only; later appends go to the box itself.
        Me._RTFConverter = Nothing

        ' A caret that was at the end follows the appended text; otherwise the saved range is
        ' restored as it was.
        If (Me._beforeIsSelectedEnd) Then
            Me.Select(Me.TextLength, 0)
        Else
            Me.Select(Me._beforeSelectionStart, Me._beforeSelectionLength)
        End If

        If (AutoScrollEnabled) Then
            If (Me._isScrollBottom) Then
                L3.ScrollBarControler.ScrollToBottom(Me)
            Else
                L3.ScrollBarControler.SetVScrollPos(Me, Me._scrollPos)
            End If
        Else
            L3.ScrollBarControler.SetVScrollPos(Me, Me._scrollPos)
        End If

        ' -1 is a nonzero wParam, so drawing resumes; Invalidate then repaints, because resuming
        ' drawing does not by itself redraw what changed.
        SendMessageA(Me.Handle, CType(WM_SETREDRAW, Short), -1, CType(0, IntPtr))
        Me.Invalidate()

        Me._isUpdating = False

        Return result

    End Function

    ''' <summary>
    ''' Appends one line in the logRGB color: leftPart in regular style, then rightPart in bold or
    ''' regular, with wrapped and CR-separated continuation lines indented to where rightPart
    ''' starts.
    ''' </summary>
    Public Sub AppendHangingText(ByVal logRGB As String, ByVal leftPart As String, ByVal rightPart As String, ByVal isBold As Boolean)

        ' Only inside a batch that BeginUpdate started on an empty box are lines buffered.
        If (Me._RTFConverter IsNot Nothing AndAlso TextLength = 0) Then
            Try
                ' Backslash and braces are RTF syntax, so they are escaped before the text goes
                ' into RTF source.
                leftPart = leftPart.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
                rightPart = rightPart.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
                ' In the buffered path, bold is a pair of RTF control words around rightPart only,
                ' so leftPart stays regular.
                If (isBold) Then rightPart = "\b " + rightPart + "\b0"

                ' The indent width comes from the Shift_JIS byte count of leftPart, so a
                ' full-width character counts as two half-width ones.
                Me._RTFConverter.AppendLine(leftPart & rightPart, logRGB, isBold, System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(leftPart))
                Return
            Catch ex As Exception
            End Try
        End If

        ' An empty selection at the end makes the Selection settings below apply to the text
        ' appended after them.
        Me.Select(TextLength, 0)
        Dim c As Color = L3.Util.Colors.RGBtoColor(logRGB, False)
        Dim nest As Integer = 0
        ' Indent in pixels, 7 per Shift_JIS byte; for example, a 6-byte leftPart gives 42.
        nest = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(leftPart) * 7
        ' rightPart is split on CR only; the LF of a CRLF stays at the front of the next piece and
        ' is removed in the loop.
        Dim split As String() = rightPart.Split(New Char() {vbCr})

        ' A line break goes before every line but the first, so the text never ends with an empty
        ' line.
        If TextLength > 0 Then
            Me.AppendText(vbCrLf)
        End If
        Me.SelectionColor = c
        Me.SelectionIndent = 0
        ' The first line starts at the margin, and its wrapped continuation is indented by nest so
        ' it lines up under rightPart.
        Me.SelectionHangingIndent = nest

        ' leftPart is always regular, whatever style came before it.
        Me.SelectionFont = New System.Drawing.Font(Me.SelectionFont, Drawing.FontStyle.Regular)

        Me.AppendText(leftPart)

        If (isBold) Then
            Me.SelectionFont = New Font(Me.SelectionFont, (Drawing.FontStyle.Bold))
        Else
            Me.SelectionFont = New Font(Me.SelectionFont, (Drawing.FontStyle.Regular))
        End If
        Me.AppendText(split(0))

        If split.Length >= 1 Then
            Dim i As Integer
            ' Each further piece of rightPart becomes its own paragraph indented by nest, so it
            ' lines up under the first piece's text.
            For i = 1 To split.Length - 1
                Me.AppendText(vbCrLf)
                Me.SelectionIndent = nest
                Me.SelectionColor = c
                Me.AppendText(split(i).Replace(vbLf, ""))
            Next
        End If
    End Sub


    Public Function Scroll(ByVal pos As Integer) As Integer

        L3.ScrollBarControler.SetVScrollPos(Me, pos)
        ' Returns the result of the second call.
        Return L3.ScrollBarControler.SetVScrollPos(Me, pos)

    End Function

    Friend Sub ScrollToBottom()
        L3.ScrollBarControler.ScrollToBottom(Me)
    End Sub


#Region "RTFConverter"

    ''' <summary>
    ''' Builds one RTF document from the box's empty-document RTF plus a color table and the
    ''' buffered lines, so a whole batch can be set with a single Rtf assignment.
    ''' </summary>
    Private Class RTFConverter
        Private _baseRTF As String = ""
        Private _heder As String = ""
        Private _colors As New ArrayList
        Private _lines As New ArrayList

        Public Sub New(ByVal richTextBox As RichTextBox)
            ' A temporary box copies the source's RTF and has its text cleared, which leaves the
            ' document-level groups, with no content, as the skeleton.
            Dim rtb As System.Windows.Forms.RichTextBox = New System.Windows.Forms.RichTextBox()
            rtb.Rtf = richTextBox.Rtf
            rtb.SelectAll()
            rtb.SelectedText = ""
            _baseRTF = rtb.Rtf
            rtb.Dispose()
        End Sub

        Friend Sub AppendLineDol(ByVal leftPart As String, ByVal rightPart As String, ByVal rgb As String, ByVal isBold As Boolean)

        End Sub

        Friend Sub AppendLine(ByVal expression As String, ByVal rgb As String, Optional ByVal isBold As Boolean = False, Optional ByVal hangingIndentByteCount As Integer = 0)
            Dim index As Integer

            ' Indices start at 1 because the table from GetColorTable begins with a default entry
            ' at 0; for example, colors A, B, A give \cf1, \cf2, \cf1.
            If (Me._colors.Contains(rgb)) Then
                index = Me._colors.IndexOf(rgb) + 1
            Else
                Me._colors.Add(rgb)
                index = Me._colors.Count
            End If

            Dim line As String = ""
            line += String.Format("\cf{0}", index)

            Dim hangingIndent As Integer = 0
            If (hangingIndentByteCount > 0) Then
                If (isBold) Then
                    ' Twips at 15 per pixel, times 8 pixels per byte for bold and 7 otherwise; for
                    ' example, 6 regular bytes give 630, written as \fi-630\li630 so the first
                    ' line sits 630 left of the rest.
                    hangingIndent = hangingIndentByteCount * 15 * 8
                Else
                    hangingIndent = hangingIndentByteCount * 15 * 7
                End If
                ' \pard starts from default paragraph settings; a line with no hanging indent
                ' skips it and keeps the previous paragraph's settings.
                line += String.Format("\pard\fi-{0}\li{0}", hangingIndent)

            End If

            ' Characters outside ASCII go in as \uN? escapes: Mono's RTF reader turns raw ones into "?".
            line += " " + Regex.Replace(expression, "[^\x00-\x7F]", Function(m) String.Format("\u{0}?", AscW(m.Value)))

            Me._lines.Add(line)

        End Sub

        Friend Function GetRTF() As String
            ' Fills the placeholders that GetTemplate left; an empty color list makes the table
            ' placeholder vanish.
            Dim template As String = Me.GetTemplate()
            Dim rtf As String = ""
            rtf = template
            rtf = rtf.Replace("{%ColorTable%}", GetColorTable())
            rtf = rtf.Replace("{%Lines%}", GetLines())

            Return rtf
        End Function

        Private Function GetTemplate() As String
            Dim result As String = ""
            ' Line ends are made CRLF first: Mono's RichTextBox writes its Rtf with bare LF.
            result = Regex.Replace(_baseRTF, "\r?\n", vbCrLf)
            ' The lazy match stops at the first closing brace, which ends the existing table
            ' because the table holds no nested groups.
            Dim reg As New Regex("\{\\colortbl(.+?)\}")
            If reg.IsMatch(result) Then
                result = reg.Replace(result, "{%ColorTable%}")
                ' The empty document's final paragraph mark and closing brace mark where the lines
                ' go.
                result = result.Replace("\par" & vbCrLf & "}", vbCrLf & ("{%Lines%}"))
            Else
                result = result.Replace("\par" & vbCrLf & "}", "{%ColorTable%}" & vbCrLf & ("{%Lines%}"))
            End If

            Return result
        End Function

        Private Function GetColorTable() As String
            If (Me._colors.Count = 0) Then
                Return ""
            End If

            Dim result As String = ""
            Dim format As String = "\red{0}\green{1}\blue{2};"
            Dim color As String
            Dim rgb As String
            Dim r As String
            Dim g As String
            Dim b As String

            ' The leading semicolon is the default entry at index 0, which is why AppendLine's
            ' indices start at 1.
            result = "{\colortbl ;"

            ' Each entry is six hex digits, with or without a leading #; for example, #1E90FF
            ' becomes \red30\green144\blue255;.
            For Each rgb In Me._colors
                rgb = rgb.Replace("#", "")
                r = rgb.Substring(0, 2)
                g = rgb.Substring(2, 2)
                b = rgb.Substring(4, 2)

                color = String.Format(format, Convert.ToInt32(r, 16), Convert.ToInt32(g, 16), Convert.ToInt32(b, 16))
                result &= color
            Next

            result &= "}"
            Return result
        End Function

        Private Function GetLines() As String
            Dim result As New System.Text.StringBuilder
            Dim first As Boolean = True

            ' Lines are separated by \par with none after the last one, so three lines give two
            ' \par.
            For Each line As String In Me._lines
                If (first) Then
                    result.Append(line)
                    first = False
                Else
                    result.Append("\par")
                    result.Append(vbCrLf)
                    result.Append(line)
                End If
            Next
            Return result.ToString()
        End Function

    End Class
#End Region

#Region "LinkDoubleClicked"

    ''' <summary>
    ''' Set by a link click and kept until a press that is neither that click's own press nor a
    ''' double click.
    ''' </summary>
    Private _isLinkClicking As Boolean = False
    ' LinkClicked comes before the MouseDown of the same press.
    Private _isLinkPressed As Boolean = False

    Public Event LinkDoubleClicked(ByVal sender As Object, ByVal e As LinkClickedEventArgs)
    Private _linkClickedEventArgs As LinkClickedEventArgs


    ''' <summary>
    ''' Arguments are kept so a left double click that starts on the link can report it.
    ''' </summary>
    Private Sub MyRichTextBox_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles MyBase.LinkClicked
        ' The first click's arguments are the ones reported with LinkDoubleClicked.
        Me._linkClickedEventArgs = e
        Me._isLinkClicking = True
        Me._isLinkPressed = True
    End Sub

    Private Sub MyRichTextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Clicks = 2 is the second press; the first press's MouseDown saw _isLinkPressed as True
        ' and so left _isLinkClicking set.
        If (e.Clicks = 2) Then
            If (Me._isLinkClicking AndAlso e.Button = Windows.Forms.MouseButtons.Left) Then
                RaiseEvent LinkDoubleClicked(sender, Me._linkClickedEventArgs)
            End If
            ' Cleared after any double click, with either button.
            Me._isLinkClicking = False
        ElseIf (Not Me._isLinkPressed) Then
            ' A press off a link forgets the link clicked before it.
            Me._isLinkClicking = False
        End If
        ' Reset on every press, so only the MouseDown right after a LinkClicked counts as a press
        ' on the link.
        Me._isLinkPressed = False

    End Sub

#End Region

End Class
