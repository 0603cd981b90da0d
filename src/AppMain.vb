Option Explicit On

Imports System.Threading

''' <summary>
''' 起動処理: タスクトレイに常駐し、チャットログの監視を始める
''' </summary>
Friend Module AppMain
    Private WithEvents _TaskTrayHandler As TaskTrayHandler
    Private _LogWatchThread As DOL.LogWatchThread

    <STAThread()> _
    Friend Sub Main()
        '二重起動の防止
        Dim createdNew As Boolean
        Using mutex As New Mutex(True, Define.Product.MutexKey, createdNew)
            If createdNew = False Then
                Return
            End If

            'ログ
            L3.Logger.FilePath = IO.Path.Combine(Define.Path.AppLogDir, "JALMERIX.log")
            L3.Logger.DirectoryCreate = True
            L3.Logger.LogLevel = LogLevels.OutputLevel
            L3.Logger.Initialize()
            GlobalVar.DebugMatchingStrings = New List(Of String)
            L3.Logger.Log(LogLevels.Method, "Start")

            Application.EnableVisualStyles()

            'フォルダ
            For Each dir As String In New String() {Define.Path.ConfigDir, Define.Path.SoundDir, Define.Path.TmpDir, Define.Path.TmpSoundDir, Define.Path.ChatSaveDir}
                L3.Util.CreateDirectory(dir)
            Next

            '設定
            GlobalVar.ConfigInfo = New Config.ConfigInfo
            GlobalVar.ConfigInfo.Load()
            GlobalVar.ConfigInfo.Refresh()

            'タスクトレイ
            _TaskTrayHandler = New TaskTrayHandler
            GlobalVar.TaskTrayHandler = _TaskTrayHandler

            'ログ監視
            _LogWatchThread = New DOL.LogWatchThread
            _LogWatchThread.WatchStart()

            Application.Run()

            '終了
            _TaskTrayHandler.Finalize()
            L3.Logger.Log(LogLevels.Method, "End")
            mutex.ReleaseMutex()
        End Using
    End Sub

    Private Sub TaskTrayHandler_ExitMenuItem_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles _TaskTrayHandler.ExitMenuItem_Clicked
        ' Each log's forms only hide on FormClosing until their "Dispose" message, so they are
        ' disposed before Application.Exit closes the open forms.
        _LogWatchThread.WatchStop()
        For Each logHandleThread As DOL.LogHandleThread In GlobalVar.LogHandleContainers.Values
            If logHandleThread IsNot Nothing Then
                logHandleThread.Dispose()
            End If
        Next
        If GlobalVar.ConfigForm IsNot Nothing AndAlso GlobalVar.ConfigForm.IsDisposed = False Then
            GlobalVar.ConfigForm.Invoke(New MethodInvoker(AddressOf GlobalVar.ConfigForm.Close))
        End If
        Application.Exit()
    End Sub
End Module
