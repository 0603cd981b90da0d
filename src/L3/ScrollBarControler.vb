' Wraps user32 scroll-bar calls and window messages so a WinForms control can be scrolled to its
' top or bottom, by lines, or to an absolute position, and so its current scroll state can be
' read. Each helper takes the control's window handle and then either queries GetScrollPos or
' GetScrollRange, or sends a message through SendMessageA. No state is kept between calls.
Namespace L3
	Friend Class ScrollBarControler
		Friend Enum Direction As Short
			Horizonal = 0
			Vertical = 1
		End Enum

		''' <summary>
		''' Members count up from 0 in the listed order, so SB_THUMBPOSITION is 4, SB_TOP is 6 and
		''' SB_BOTTOM is 7 as sent in wParam.
		''' </summary>
		Friend Enum WM_VSCROLL_SB As Integer
			''' <summary>
			''' 行ごとに上へスクロールする
			''' </summary>
			SB_LINEUP = 0
			''' <summary>
			''' 行ごとに下へスクロースする
			''' </summary>
			SB_LINEDOWN
			''' <summary>
			''' ページごとに上へスクロールする
			''' </summary>
			SB_PAGEUP
			''' <summary>
			''' ページごとに下へスクロールする
			''' </summary>
			SB_PAGEDOWN
			''' <summary>
			''' つまみを指定位置へスクロールする
			''' </summary>
			SB_THUMBPOSITION
			''' <summary>
			''' つまみをドラッグする
			''' </summary>
			SB_THUMBTRACK
			''' <summary>
			''' コンテンツの最上部へスクロールする． 
			''' </summary>
			SB_TOP
			''' <summary>
			''' コンテンツの最下部へスクロールする． 
			''' </summary>
			SB_BOTTOM
			''' <summary>
			''' スクロール動作の終了
			''' </summary>
			SB_ENDSCROLL
		End Enum

		Friend Enum WM As Integer
			WM_WSCROLL = 276
			WM_VSCROLL = 277
		End Enum

		''' <param name="nbar">  SB_HORZ 水平スクロールバー
		'''                      SB_VERT 垂直スクロールバー
		'''                      SB_CTL  ScrollBarコントロール </param>
		Public Declare Function GetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nbar As Short) As Integer

		''' <param name="nbar">  SB_HORZ 水平スクロールバー
		'''                      SB_VERT 垂直スクロールバー
		'''                      SB_CTL  ScrollBarコントロール </param>
		Public Declare Function GetScrollRange Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nbar As Short, ByRef minimum As Integer, ByRef maximum As Integer) As Boolean

		Public Declare Function SendMessageA Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

		Public Declare Function SetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer

		Friend Shared Sub ScrollToTop(ByRef control As Control) '最上部までスクロール
			Call SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_TOP, 0)
		End Sub

		Friend Shared Sub ScrollToBottom(ByRef control As Control) '最下部までスクロール
			Call SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_BOTTOM, 0)
		End Sub

		''' <summary>
		''' The bar counts as being at the top only when its position is exactly 0, whatever the
		''' range minimum is.
		''' </summary>
		Friend Shared Function IsTop(ByRef control As Control) As Boolean ' 最上部か
			Const Vertical As Integer = 1
			Return (0 = GetScrollPos(control.Handle, Vertical))
		End Function

		Friend Shared Function IsBottom(ByRef control As Control) As Boolean ' 最下部か
			Const Vertical As Integer = 1
			Dim iminimum As Integer = 0, imaximum As Integer = 0, iclientheight As Integer = 0, iposition As Integer = 0
			iclientheight = control.ClientSize.Height
			' iminimum is not used.
			Call GetScrollRange(control.Handle, Vertical, iminimum, imaximum)
			iposition = GetScrollPos(control.Handle, Vertical)
			' The bottom is reached when the range maximum fits within the position plus the
			' client height. For example, maximum 500, height 200 and position 300 give 500 <=
			' 500, which is True.
			Return (imaximum <= iclientheight + iposition)
		End Function

		Friend Shared Function GetVScrollPos(ByRef control As Control) As Integer '現在位置
			Const Vertical As Integer = 1 '垂直スクロールバー
			Return GetScrollPos(control.Handle, Vertical)
		End Function

		Friend Shared Function GetHScrollPos(ByRef control As Control) As Integer '現在位置
			Const Horizonal As Integer = 0 '水平スクロールバー
			Return GetScrollPos(control.Handle, Horizonal)
		End Function

		Friend Shared Sub LineScroll(ByRef control As Control, ByVal lines As Integer) '相対指定スクロール
			' EM_LINESCROLL takes the horizontal count in wParam (0 here) and the vertical line
			' count in lParam, and a negative count scrolls up.
			Dim EM_LINESCROLL As Integer = &HB6

			SendMessageA(control.Handle, EM_LINESCROLL, 0, lines)
		End Sub

		Friend Shared Function SetVScrollPos(ByRef control As Control, ByVal pos As Integer) As Integer '絶対指定スクロール
			Dim ret As Integer = Nothing

			Try
				' wParam packs SB_THUMBPOSITION in the low word and pos in the high word. For
				' example, pos 3 gives 4 Or 196608 = 196612.
				ret = SendMessageA(control.Handle, WM.WM_VSCROLL, WM_VSCROLL_SB.SB_THUMBPOSITION Or (pos << &H10), Nothing)
				Return (ret)
			Catch e As Exception
				Return (Nothing)
			End Try
		End Function

	End Class
End Namespace
