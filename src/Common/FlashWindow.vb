' Makes a window's caption and/or taskbar button flash through the user32 FlashWindowEx call.
' Flash fills a FLASHWINFO structure with its size, the window handle, the flag bits, a repeat
' count and an interval, then passes it by reference. The FLASHW_ constants are bit flags that can
' be combined; for example, FLASHW_ALL (3) is FLASHW_CAPTION (1) Or FLASHW_TRAY (2).
Imports System.Runtime.InteropServices

'****************************************************
'* 　タイトルバーやタスクバーのボタンを点滅させたり *
'* 　ウィンドウを目立たせる				*
'* 　なお、この関数によってどのような動作が行われた*
'* 　場合でも、この関数を呼び出した時点でウィンドウ*
'*　にフォーカスが無ければ、常に	　　*
'* (FLASHW_TRAY | FLASHW_TIMERNOFG の指定と同じFlagになる*
'*****************************************************

Namespace Common
    Public Class FlashWindow
        ''' <summary>
        ''' The field order and types must match the native FLASHWINFO layout, because the structure
        ''' is marshalled field by field to the API.
        ''' </summary>
        Private Structure FLASHWINFO
            Dim cbSize As Integer
            Dim hwnd As IntPtr
            Dim dwFlags As Integer
            Dim uCount As Integer
            Dim dwTimeout As Integer
        End Structure

        Private Declare Function FlashWindowEx Lib "User32" (ByRef FWInfo As FLASHWINFO) As Integer


        ''' <summary>
        ''' ウィンドウを点滅させる
        ''' </summary>
        ''' <param name="hwnd">点滅させたいウィンドウのハンドル</param>
        ''' <param name="flag">点滅の方法(このクラスの最後の方にあります)</param>
        ''' <param name="count">点滅を繰り返す回数</param>
        ''' <param name="timeout">点滅間隔(ミリ秒単位)、0で既定の点滅間隔</param>
        Public Shared Sub Flash(ByVal hwnd As IntPtr, ByVal flag As Integer, ByVal count As Integer, ByVal timeout As Integer)
            Dim FWInfo As FLASHWINFO = New FLASHWINFO()
            'C/C++ の sizeof(FWInfo)と同じと考えてください。
            FWInfo.cbSize = System.Convert.ToUInt32(Marshal.SizeOf(FWInfo))
            FWInfo.hwnd = hwnd
            FWInfo.dwFlags = flag
            FWInfo.uCount = count
            FWInfo.dwTimeout = timeout
            ' The structure goes ByRef because the native function takes a pointer to it.
            FlashWindowEx(FWInfo)
        End Sub


        Public Const FLASHW_STOP = 0        ''点滅を停止します。ウィンドウはシステム既定の状態に戻ります。
        Public Const FLASHW_CAPTION = 1     ''キャプションを点滅させます。
        Public Const FLASHW_TRAY = 2        ''タスクバーのボタンを点滅させます。
        Public Const FLASHW_ALL = 3         ''キャプションとタスクバーのボタンの両方を点滅させます。
        Public Const FLASHW_TIMER = 4       ''未定。フラグの解除が起こるまで、点滅し続けます。
        Public Const FLASHW_TIMERNOFG = 12  ''未定。ウィンドウが点滅します。ウィンドウがフォアグラウンドになるまで、点滅し続けます。
    End Class
End Namespace
