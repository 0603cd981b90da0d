''' <summary>
''' Holds older constants whose values differ from Define: the version, MutexKey "Mutex_JALMERIX", and
''' the temp folder name.
''' </summary>
Friend Module Define_Bak

    Friend Const ProductName As String = "DOLログ見張り台"
    Friend Const ProductVersion As String = "3.0.0.0"
    Friend Const MutexKey As String = "Mutex_JALMERIX"


    'DOL
    Friend Function DolLogDir() As String
        ' Same path as Define.Path.DolLogDir.
        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\KOEI\GV Online\Log\Chat"
    End Function

    ' ■アプリケーションパス
    '   以下取得先はApplication.…の場合がある
    '   クライアントツール的環境とそうでないものが混在している
    Friend Function AppDir() As String
        ' Every folder below is built from this executable folder.
        Return IO.Path.GetDirectoryName(Application.ExecutablePath)
    End Function
    Friend Function AppLogDir() As String
        Return IO.Path.Combine(AppDir, "Log")
    End Function
    ''' <summary>
    ''' File name with its extension; AppNameWithoutExtension drops the extension.
    ''' </summary>
    Friend Function AppName() As String
        Return IO.Path.GetFileName(Application.ExecutablePath)
    End Function
    Friend Function AppNameWithoutExtension() As String
        Return IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
    End Function
    ''' <summary>
    ''' Same Chat folder that Define.Path.ChatSaveDir returns.
    ''' </summary>
    Friend Function ChatLogCopyDir() As String
        Return IO.Path.Combine(AppDir, "Chat")
    End Function
    Friend Function TempDir() As String
        Return IO.Path.Combine(AppDir, "Temp")
    End Function
    Friend Function SoundDir() As String
        Return IO.Path.Combine(AppDir, "Sound")
    End Function
    ''' <summary>
    ''' Same Config folder that Define.Path.ConfigDir returns.
    ''' </summary>
    Friend Function ConfigDir() As String
        Return IO.Path.Combine(AppDir, "Config")
    End Function

End Module
