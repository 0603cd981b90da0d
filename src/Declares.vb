''' <summary>
''' 定数類宣言クラス
''' </summary>
Class Declares
    ''' <summary>
    ''' キーとなる文字
    ''' </summary>
    Friend Const MutexKey As String = "Mutex_JALMERIX"
    Friend Const ProductName As String = "DOLログ見張り台"
    Friend Const ProductVersion As String = "2.2.1.0"
    Friend Const ProductCopyright As String = "sample_author@Server"
    Friend Const ProductDistributeURL As String = "http://tools.example/"

    ' バージョンチェック設定
    Friend Const VerCheck_Id As String = "JALMERIX"
    Friend Const VerCheck_URL As String = "http://tools.example/dol/tool/ver_check.php"
    Friend Const VerCheck_RetryInterval As Integer = 30
    Friend Const VerCheck_Retry As Integer = 10


    ''' <summary>
    ''' 設定ファイル保管場所
    ''' </summary>
    Friend Const DirName_Config As String = "Config"

    ''' <summary>
    ''' ログ色ファイル名
    ''' </summary>
    Friend Const FileName_Log_Color As String = "Log_Color.txt"

    ''' <summary>
    ''' ログフィルタファイル名
    ''' </summary>
    Friend Const FileName_Log_Filter As String = "Log_Filter.txt"

    ''' <summary>
    ''' ログフィルタ解除ファイル名
    ''' </summary>
    Friend Const FileName_Log_FilterExcept As String = "Log_FilterExcept.txt"

    ''' <summary>
    ''' ログコールファイル名
    ''' </summary>
    Friend Const FileName_Log_Call As String = "Log_Call.txt"

    ''' <summary>
    ''' 一時ファイル保管場所
    ''' </summary>
    Friend Const DirName_Temp As String = "tmp"

    ''' <summary>
    ''' 音保管場所
    ''' </summary>
    Friend Const DirName_Sound As String = "Sound"

    ' 内部的に使われているログのキーとなる文字列
    Friend Const Word_Arashi As String = "嵐が来ました！　帆を広げていると転覆してしまいます！"
    ''' <summary>
    ''' Unlike the plain phrases around it, this one is an anchored regular expression: ^ and $
    ''' require the whole line to match.
    ''' </summary>
    Friend Const Word_Tarot As String = "^『.+』のタロットを引きました$"
    Friend Const Word_Logout As String = "ログアウトまで5秒"
    Friend Const Word_Logout_Cancel As String = "ログアウトがキャンセルされました"
    Friend Const Word_Houchi As String = "あと10分放置状態が続くと自動的にログアウトします"
    Friend Const Word_Houchi_Cancel As String = "放置状態が解除されました"


    ' デバッグ表示用
    Friend Const Debug_Word_Tarot As String = "タロットタイマー"
    Friend Const Debug_Word_Arashi As String = "嵐タイマー"
    Friend Const Debug_Word_Logout As String = "ログアウトタイマー"
    Friend Const Debug_Word_Logout_Cancel As String = "ログアウトキャンセル"

#Region "Windows API"
    '書き込み用
    'VB.netではASCの文字列（アンマネージ文字列ポインタ型）を返すことができないため
    'VB6用のWritePrivateProfile API宣言と処理を共通とし、
    '文字列データ型の場合はすべて変数を一度文字データに代入し、そのBYVによる引き渡しを行う。
    Friend Declare Function _WritePrivateProfileString Lib "KERNEL32.DLL" _
    Alias "WritePrivateProfileStringA" _
    (ByVal lpAppName As String, _
    ByVal lpKeyName As String, _
    ByVal lpString As String, _
    ByVal lpFileName As String) As Integer
    'VB.net用Write関数
    Friend Shared Function WritePrivateProfileString(ByVal lpAppName As String, _
                                            ByVal lpKeyName As String, _
                                            ByVal lpString As String, _
                                            ByVal lpFileName As String) As Integer
        ' The Declare above has no Unicode modifier and names the A entry point, so every string
        ' argument is marshalled in the system ANSI code page, and characters that code page
        ' cannot represent are not written as given.
        Dim sKey As String

        ''文字列をBYVにて引き渡すための変数に代入
        sKey = CType(lpFileName.Clone, String)


        ' Returns the API result directly, nonzero on success and zero on failure; the Save
        ' methods in ConfigInfo and GhostInfo discard it.
        Return _WritePrivateProfileString(lpAppName, lpKeyName, lpString, sKey)


    End Function


    '読込み用
    'VB.netではASCの文字列（アンマネージ文字列ポインタ型）を返すことができないため
    'VB6用のGetPrivateProfile API宣言と処理を共通とし、
    '文字列データ型の場合はすべて変数を一度文字データに代入し、そのBYVによる引き渡しを行う。
    Friend Declare Function _GetPrivateProfileString Lib "KERNEL32.DLL" _
    Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As System.Text.StringBuilder, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String) As Integer
    'VB.net用Get関数
    Friend Shared Function GetPrivateProfileString(ByVal lpAppName As String, _
                                                    ByVal lpKeyName As String, _
                                                    ByVal lpDefault As String, _
                                                    ByRef lpReturnedString As System.Text.StringBuilder, _
                                                    ByVal nSize As Integer, _
                                                    ByVal lpFileName As String) As Integer
        Dim cBuff As System.Text.StringBuilder
        ' When the key or the file is absent, the API copies lpDefault into the buffer, which is
        ' how callers get their "0" defaults; the return value is the number of characters copied.
        Dim sKey As String

        ' cBuff refers to the caller's StringBuilder, so the text the API writes lands in the
        ' buffer the caller reads afterwards. nSize must not exceed that builder's capacity, which
        ' is why callers pass 256 with a 256-character builder.
        cBuff = lpReturnedString
        ''文字列をBYVにて引き渡すための変数に代入。
        sKey = lpFileName.Clone

        ''WINAPI のShared関数をコールし、結果を返す。
        Return _GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, cBuff, nSize, sKey)

    End Function

#End Region


End Class
