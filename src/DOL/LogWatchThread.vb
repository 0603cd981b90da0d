' Watches the log directory on a timer and gives each matching log file its own LogHandleThread,
' which it asks to process new content whenever the file is created or updated. The constructor
' resets the shared map from path to handler and configures the watcher. WatchStart and WatchStop
' then begin and end the watching.
Imports JALMERIX.L3
Namespace DOL
Class LogWatchThread
#Region "メンバー変数"
    Private WithEvents _FileTimerWatcer As FileTimerWatcher

#End Region
#Region "コンストラクタ"
    Public Sub New()
        L3.Logger.Log(LogLevels.ClassNew, "Start")


        GlobalVar.LogHandleContainers = New Dictionary(Of String, LogHandleThread)
        _FileTimerWatcer = New FileTimerWatcher
        _FileTimerWatcer.Interval = Define.LogTimer.UpdateCheckInterval
        _FileTimerWatcer.IgnoreDirectoryNotExistsError = True
        _FileTimerWatcer.IsNotifyCreated = True
        _FileTimerWatcer.IsNotifyUpdated = True
        _FileTimerWatcer.IsNotifyDeleted = False

        _FileTimerWatcer.Directory = Define.Path.DolLogDir()
        ' The filter covers last month's, this month's and next month's files by name prefix, and
        ' AddMonths carries across the year boundary. It is set only here, at construction.
        Dim lastMItem As String = String.Format("{0:yyyyMM}*.html", Date.Now.AddMonths(-1))
        Dim lastItem As String = String.Format("{0:yyyyMM}*.html", Date.Now)
        Dim nextMItem As String = String.Format("{0:yyyyMM}*.html", Date.Now.AddMonths(1))
        _FileTimerWatcer.Filter = String.Format("{0}|{1}|{2}", lastMItem, lastItem, nextMItem)
        L3.Logger.Log(LogLevels.ClassNew, "End")
    End Sub
#End Region
#Region "メソッド"
    Friend Sub WatchStart()
        L3.Logger.Log(LogLevels.Method, "Start")
        _FileTimerWatcer.WatchStart()
        L3.Logger.Log(LogLevels.Method, "End")
    End Sub
    Friend Sub WatchStop()
        L3.Logger.Log(LogLevels.Method, "Start")
        _FileTimerWatcer.WatchStop()
        ' The watcher is released here, so this instance cannot be started again.
        _FileTimerWatcer = Nothing
        L3.Logger.Log(LogLevels.Method, "End")
    End Sub
    Private Sub FileTimerWatcer_FileUpdated(ByVal FullPath As String) Handles _FileTimerWatcer.FileCreated, _FileTimerWatcer.FileUpdated
        L3.Logger.Log(LogLevels.EventLog, "Start")
        Try
            Dim logHandleThread As LogHandleThread = Nothing
            If GlobalVar.LogHandleContainers.ContainsKey(FullPath) = False Then
                GlobalVar.ThreadSeqNo += 1
                ' A Nothing entry is added before the handler is constructed. If the
                ' LogHandleThread constructor throws, the path stays mapped to Nothing, and later
                ' notifications for that path exit at the check below.
                GlobalVar.LogHandleContainers.Add(FullPath, Nothing)
                logHandleThread = New LogHandleThread(FullPath, GlobalVar.ThreadSeqNo)
                GlobalVar.LogHandleContainers(FullPath) = logHandleThread
                logHandleThread.LogDetectProcedure()
            Else
                logHandleThread = GlobalVar.LogHandleContainers(FullPath)
                If logHandleThread Is Nothing Then
                    Exit Sub
                End If
                logHandleThread.LogDetectProcedure()
            End If
        Catch ex As Exception
            L3.Logger.Log(LogLevels.ErrorLog, ex.ToString)
            Throw ex
        Finally
            L3.Logger.Log(LogLevels.EventLog, "End")
        End Try

    End Sub
#End Region

End Class
End Namespace
