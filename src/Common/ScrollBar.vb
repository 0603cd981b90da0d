' Static wrappers over user32 scroll calls, applied to any control's handle. ScrollToTop and
' ScrollToBottom send a vertical scroll message with SB_TOP or SB_BOTTOM. The Is and Get helpers
' read the scroll position and range, and LineScroll asks an edit control to scroll by lines.
' Reading control.Handle creates the handle if it does not exist yet.
Imports System.Runtime.InteropServices

Namespace Common
Public Class ScrollBar
    Public Enum WM
        WM_WSCROLL = &H114
        WM_VSCROLL = &H115
    End Enum
    Public Enum WM_VSCROLL_SB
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

    ''' <summary>
    ''' Values 0 and 1 are passed as the nBar argument, matching the Win32 SB_HORZ and SB_VERT
    ''' codes.
    ''' </summary>
    Public Enum Direction As Short
        Horizonal
        Vertical
    End Enum


    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function GetScrollPos(ByVal hWnd As IntPtr, ByVal nbar As Short) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function GetScrollRange(ByVal hWnd As IntPtr, ByVal nbar As Short, ByRef minimum As Integer, ByRef maximum As Integer) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SendMessageA(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SetScrollPos(ByVal hWnd As IntPtr, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
    End Function

    Public Shared Sub ScrollToTop(ByRef control As Control)
        SendMessageA(control.Handle, ScrollBar.WM.WM_VSCROLL, ScrollBar.WM_VSCROLL_SB.SB_TOP, 0)
    End Sub
    Public Shared Sub ScrollToBottom(ByRef control As Control)
        SendMessageA(control.Handle, ScrollBar.WM.WM_VSCROLL, ScrollBar.WM_VSCROLL_SB.SB_BOTTOM, 0)
    End Sub
    Public Shared Function IsTop(ByRef control As Control) As Boolean
        Dim scrollPos As Integer = ScrollBar.GetScrollPos(control.Handle, ScrollBar.Direction.Vertical)

        Return scrollPos = 0
    End Function
    ''' <summary>
    ''' Treats the view as at the bottom when the range maximum fits within client height plus
    ''' scroll position. For example, maximum 1000, client height 300 and position 700 give 1000
    ''' &lt;= 1000, so True.
    ''' </summary>
    Public Shared Function IsBottom(ByRef control As Control) As Boolean
        Dim scrollRangeUp As Integer = 0
        Dim scrollRangeDown As Integer = 0
        Dim clange As Integer = 0
        Dim caddieHight As Integer = 0

        clange = control.ClientSize.Height
        GetScrollRange(control.Handle, ScrollBar.Direction.Vertical, scrollRangeUp, scrollRangeDown)

        caddieHight = GetScrollPos(control.Handle, ScrollBar.Direction.Vertical)

        Return scrollRangeDown <= clange + caddieHight
    End Function
    Public Shared Function GetVScrollPos(ByRef control As Control) As Integer
        Return ScrollBar.GetScrollPos(control.Handle, ScrollBar.Direction.Vertical)
    End Function
    Public Shared Function GetHScrollPos(ByRef control As Control) As Integer
        Return ScrollBar.GetScrollPos(control.Handle, ScrollBar.Direction.Horizonal)
    End Function
    ''' <summary>
    ''' Sends EM_LINESCROLL with 0 horizontal characters and the given vertical line count; a
    ''' negative count scrolls up.
    ''' </summary>
    Public Shared Sub LineScroll(ByRef control As Control, ByVal lines As Integer)
        Dim emLineScroll As Integer = &HB6
        SendMessageA(control.Handle, emLineScroll, 0, lines)
    End Sub

End Class
End Namespace
