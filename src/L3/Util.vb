Imports System.Text.RegularExpressions

Namespace L3
''' <summary>
''' 色変換・フォルダ作成・描画抑止・スクリーンセーバー解除の共通処理
''' </summary>
Friend Class Util

#Region "Win32 API"
    Private Const WM_SETREDRAW As Integer = &HB
    Private Const WM_CLOSE As Integer = &H10
    Private Const SPI_GETSCREENSAVERRUNNING As Integer = &H72

    Private Declare Function SendMessageA Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function PostMessageA Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
    Private Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr
    Private Declare Function SystemParametersInfoA Lib "user32.dll" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Integer, ByVal fuWinIni As Integer) As Boolean
#End Region

    ''' <summary>
    ''' "rrggbb" と "#rrggbb" のどちらも受け付ける
    ''' </summary>
    Friend Class Colors
        Friend Shared Function IsRGB(ByVal rgb As String) As Boolean
            Return Regex.IsMatch(rgb, "^#?[0-9a-fA-F]{6}$")
        End Function

        ''' <summary>
        ''' ignoreError が True なら色でない文字列は Color.Empty を返し、False なら例外を投げる。
        ''' "#ff8000" と "ff8000" はどちらも R=255, G=128, B=0。
        ''' </summary>
        Friend Shared Function RGBtoColor(ByVal rgb As String, ByVal ignoreError As Boolean) As Color
            If Not IsRGB(rgb) Then
                If ignoreError Then Return Color.Empty
                Throw New ArgumentException("RGB形式ではありません: " & rgb)
            End If
            Dim hex As String = rgb.Replace("#", "")
            Return Color.FromArgb(Convert.ToInt32(hex.Substring(0, 2), 16), _
                                  Convert.ToInt32(hex.Substring(2, 2), 16), _
                                  Convert.ToInt32(hex.Substring(4, 2), 16))
        End Function

        ''' <summary>
        ''' ログ行と同じ "#rrggbb"（小文字）で返す。アルファ値は捨てる。
        ''' </summary>
        Friend Shared Function ColorToRGB(ByVal c As Color) As String
            Return String.Format("#{0:x2}{1:x2}{2:x2}", c.R, c.G, c.B)
        End Function
    End Class

    ''' <summary>
    ''' 既にあれば何もしない
    ''' </summary>
    Friend Shared Sub CreateDirectory(ByVal path As String)
        If Not IO.Directory.Exists(path) Then
            IO.Directory.CreateDirectory(path)
        End If
    End Sub

    ''' <summary>
    ''' 描画を止める（ResumeLayout と対で使う）
    ''' </summary>
    Friend Shared Sub SuspendLayout(ByVal hWnd As IntPtr)
        SendMessageA(hWnd, WM_SETREDRAW, 0, 0)
    End Sub

    Friend Shared Sub ResumeLayout(ByVal hWnd As IntPtr)
        SendMessageA(hWnd, WM_SETREDRAW, 1, 0)
    End Sub

    ''' <summary>
    ''' 動いているスクリーンセーバーを終わらせる（前面のセーバー画面に WM_CLOSE を送る）
    ''' </summary>
    Friend Shared Sub ScreenSaverCancel()
        Dim running As Integer = 0
        SystemParametersInfoA(SPI_GETSCREENSAVERRUNNING, 0, running, 0)
        If running <> 0 Then
            PostMessageA(GetForegroundWindow(), WM_CLOSE, 0, 0)
        End If
    End Sub

End Class
End Namespace
