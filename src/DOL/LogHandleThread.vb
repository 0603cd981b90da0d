' Watches one chat log file for a single client process. It reads new lines, saves them to a copy
' under the chat save folder, tags them against the configured call actions and filters, and
' forwards them to a form thread started in the constructor. A finished read arrives through
' LogReader's ReadCompleted event, which queues the lines and starts RecvLogHandle on a thread
' pool thread. A busy flag held under the queue's lock lets only one pass run at a time, and a
' pass requested meanwhile causes one more pass afterwards. Each pass drains the whole queue,
' attaches to a client process if none is attached yet, then saves, analyzes and sends the lines,
' in that order. Lines raised by OriginalLogHandler re-enter the same queue, and the attached
' process's exit is reported to the form thread and the task tray.
Imports System.IO
Imports JALMERIX.L3

Namespace DOL

''' <summary>
''' DOLプロセスに接続し、１ログファイルに対する監視・書出し・フィルタ等の処理
''' 
''' スレッドを作って動作しているので注意
''' </summary>
Friend Class LogHandleThread

    ''' <summary>
    ''' The sequence number is stored as a string; ThreadNo converts it back with CInt.
    ''' </summary>
    Private _threadSeqNo As String
    Private _logFilePath As String
    Private _saveFilePath As String
    Private WithEvents _logReader As LogReader
    Private _logWritter As LogWritter
    ' 再読込用キュー
    Private _logLinesQueue As Queue(Of LogLines)
    ' 初回ログ取得かどうか
    Private _isFirstLogRead As Boolean
    ' 複数スレッド起動抑止用
    Private _isRecvBusy As Boolean
    ''' <summary>
    ''' Set when a pass is refused as busy; the running pass then runs once more after it finishes.
    ''' </summary>
    Private _isRecvDetectionInRecvBusy As Boolean
    ' Dol本体
    Private WithEvents _process As Process
    ''' <summary>
    ''' Created and started in the constructor and released only by Dispose.
    ''' </summary>
    Private _formHandleThread As FormHandleThread
    Private WithEvents _OriginalLogHandler As OriginalLogHandler


    Friend ReadOnly Property ChainedProcessId() As Integer
        Get
            ' Returns -1 while no process is attached. JoinToDOLProcess in other instances uses
            ' this value to skip processes that are already taken.
            If _process Is Nothing Then Return -1
            Return _process.Id
        End Get
    End Property
    Friend ReadOnly Property ThreadNo() As Integer
        Get
            Return CInt(_threadSeqNo)
        End Get
    End Property


    Public Sub New(ByVal WatchLogFilePath As String, ThreadSeqNo As Integer)

        Dim logFileName As String
        logFileName = Path.GetFileName(WatchLogFilePath)

        _process = Nothing

        Dim saveDir As String
        ' Copies go into a folder named after the first six characters of the log file name, so
        ' abcdef_chat.html is saved as Chat\abcdef\abcdef_chat.html. A name shorter than six
        ' characters makes Substring throw.
        saveDir = Path.Combine(Define.Path.ChatSaveDir, logFileName.Substring(0, 6))

        _threadSeqNo = CStr(ThreadSeqNo)
        _logFilePath = WatchLogFilePath
        _saveFilePath = Path.Combine(saveDir, Path.GetFileName(WatchLogFilePath))
        _logReader = New LogReader(WatchLogFilePath, _saveFilePath)
        _logWritter = New LogWritter(_saveFilePath)
        _logLinesQueue = New Queue(Of LogLines)
        _isFirstLogRead = True
        _isRecvBusy = False
        _isRecvDetectionInRecvBusy = False

        _OriginalLogHandler = New OriginalLogHandler

        '
        ' フォーム処理スレッド作って起動
        '
        _formHandleThread = New FormHandleThread(WatchLogFilePath, ThreadSeqNo, _saveFilePath)
        ' The form thread is already running before any log is read, so RecvLog_FormDisp and the
        ' process handlers can use it until Dispose.
        _formHandleThread.Start()

    End Sub


    ''' <summary>
    ''' Runs on whatever thread LogReader raises the event from. LogRecvProcedure only queues the
    ''' lines and starts the async pass, so this handler returns quickly.
    ''' </summary>
    Private Sub LogReader_ReadCompleted(LogLines As LogLines) Handles _logReader.ReadCompleted

        L3.Logger.Log(LogLevels.Method, "Start")

        '
        ' ログ取得完了イベント
        '
        '   以下、RecvLogProcedure を流用
        '   LogReader 側でもページキャッシュ機能を実装しているので
        '   一元化した方が無難か
        '   ページキャッシュだけ流用先ではアレなんで分離したけど
        '
        LogRecvProcedure(LogLines)

        L3.Logger.Log(LogLevels.Method, "End")
    End Sub


    ''' <summary>
    ''' ログを検知した時の処理
    ''' </summary>
    Friend Sub LogDetectProcedure()

        ' 読込開始
        _logReader.Read()

    End Sub


    ''' <summary>
    ''' ログを取得した時の処理（スレッド起動）
    ''' </summary>
    Friend Sub LogRecvProcedure(LogLines As LogLines)

        ' Queued before the async run starts, so a run already in progress can also pick up these
        ' lines. The queue is shared with the pool threads, so it is used under its lock.
        SyncLock _logLinesQueue
            _logLinesQueue.Enqueue(LogLines)
        End SyncLock

        ' ログ取得時の処理を行う、デリゲート
        RecvLogHandleAsync()

    End Sub


    ''' <summary>
    ''' ログ取得時の処理を非同期に行う
    ''' </summary>
    Friend Sub RecvLogHandleAsync()

        ' BeginInvoke on the delegate runs RecvLogHandle on a thread pool thread and returns at
        ' once.
        Dim handler As New RecvLogHandleDelegate(AddressOf RecvLogHandle)
        handler.BeginInvoke(Nothing, Nothing)

    End Sub
    Private Delegate Sub RecvLogHandleDelegate()


    ''' <summary>
    ''' ログ取得時の処理をこのスレッドで行う
    ''' </summary>
    Friend Sub RecvLogHandle()

        '----------
        ' 複数スレッド起動抑止処理
        '----------
        ' 先行で実行中のスレッドが存在の場合抜ける
        ' この仕組なんか微妙orz
        ' The check and the set are made under the queue's lock, so only one pass runs at a time.
        SyncLock _logLinesQueue
            ' A refused call leaves its lines in the queue. The running pass either drains them or
            ' runs again because of the flag.
            If _isRecvBusy Then
                _isRecvDetectionInRecvBusy = True
                Exit Sub
            End If
            _isRecvBusy = True
        End SyncLock
        Try

            '----------
            ' ビジーの場合は溜まっていたログを全て処理する
            '----------

            ' 初回起動時だけ、ヘッダとフッタを取得してログに書き込む
            If _isFirstLogRead Then
                ' Header and footer are copied only once, on the first pass that gets past the
                ' busy check, before any lines are written.
                _isFirstLogRead = False
                _logWritter.HeaderLines = _logReader.HeaderLines
                _logWritter.FooterLines = _logReader.FooterLines
            End If

            '----------
            ' キューに積まれている処理を全て取得
            '----------
            Dim logLinesList As New List(Of LogLines)
            ' Everything queued so far is taken in one go, so several reads that arrive close
            ' together are processed as one batch in arrival order.
            SyncLock _logLinesQueue
                Do While _logLinesQueue.Count > 0
                    logLinesList.Add(_logLinesQueue.Dequeue)
                Loop
            End SyncLock


            '----------
            ' DOLと接続
            '----------
            If (_process Is Nothing) Then
                ' Attaching is retried on every pass until a process is attached, because it is
                ' skipped whenever more or fewer than one free process exists.
                JoinToDOLProcess()
            End If


            '
            ' 急がないもの
            '
            ' スナップショット作るなどして取り敢えず非同期でやっておいてよい
            '
            RecvLog_Save(logLinesList)
            ' Analyze runs before FormDisp, so the form thread receives lines already tagged with
            ' IsCalled, CallAction and IsFilterd.
            RecvLog_Analyze(logLinesList)
            RecvLog_FormDisp(logLinesList)

        Finally
            ' Cleared even when a step throws, so later lines are still handled.
            SyncLock _logLinesQueue
                _isRecvBusy = False
            End SyncLock
        End Try

        '----------
        ' ビジーで検知した場合は再帰的に実行
        '----------
        If _isRecvDetectionInRecvBusy Then
            ' The flag is cleared before the rerun, so one refused call adds one extra pass, and
            ' that pass runs on this same thread.
            _isRecvDetectionInRecvBusy = False
            RecvLogHandle()
        End If

    End Sub


    ''' <summary>
    ''' DOLとの接続
    ''' </summary>
    Private Sub JoinToDOLProcess()
        ' ■起動していなかったら
        If (_process Is Nothing) Then

            '----------
            ' 接続可能なプロセスを確認
            '----------
            ' 絶対アクセス出来るという前提で
            ' 初めてのやつにくっつけよう

            ' プロセス一覧
            Dim clientApps() As Process = Process.GetProcessesByName("GVOnline.bin")


            ' Starts from the IDs of all running client processes, then drops every ID already
            ' chained to a LogHandleThread in GlobalVar.LogHandleContainers, including this one's.
            Dim canUseProcessIdList As New ArrayList
            For Each proc As Process In clientApps
                canUseProcessIdList.Add(proc.Id)
            Next

            For Each aLogHandleThread As LogHandleThread In GlobalVar.LogHandleContainers.Values
                If aLogHandleThread Is Nothing Then Continue For
                If canUseProcessIdList.Contains(aLogHandleThread.ChainedProcessId) Then
                    canUseProcessIdList.Remove(aLogHandleThread.ChainedProcessId)
                End If
            Next


            ' 待機（ログアウトしたプロセスが存在していればそのまま利用）
            If canUseProcessIdList.Count = 1 Then
                ' 未起動もの確認が２つ以上の場合は意味不明なので放置
                ' 動かしてる過程で１つになることはあるので、１つの場合のみにする

                _process = Process.GetProcessById(CInt(canUseProcessIdList(0)))
                ' EnableRaisingEvents must be True for Exited to fire and reach _process_Exited.
                _process.EnableRaisingEvents = True
                ' The form thread is given the same Process object.
                _formHandleThread.SetDOLProcess(_process)

            End If
        End If
    End Sub


    ''' <summary>
    ''' ログを保存する
    ''' </summary>
    Private Sub RecvLog_Save(logLinesList As List(Of LogLines))

        For Each aLogLines As LogLines In logLinesList

            ' セーブファイルからの読込の場合スキップ
            If aLogLines.IsFromSaveFile Then
                ' Lines marked as read from the save file are skipped, so they are not written to
                ' it again.
                Continue For
            End If

            '----------
            ' ログファイルに出力
            '----------
            _logWritter.WriteLines(aLogLines.Lines)

        Next

    End Sub


    ''' <summary>
    ''' 受信ログの事前解析を行う
    ''' </summary>
    Private Sub RecvLog_Analyze(ByRef logLinesList As List(Of LogLines))

        For Each aLogLines In logLinesList

            For Each aLogInfo In aLogLines.Lines

                '----------
                ' アクション定義チェック
                '----------
                Dim callAction As JALMERIX.Config.CallAction
                callAction = Nothing

                callAction = GlobalVar.ConfigInfo.CallInfoList.GetMatchCallAction(aLogInfo)

                ' アクション定義にマッチする場合
                ' フィルタではなくアクションを発動する
                ' アクションログ行
                If callAction IsNot Nothing Then

                    ' FormView表示とか、アクションの実処理はあとで

                    aLogInfo.CallAction = callAction
                    ' A matched call action takes precedence: a line with IsCalled set is never
                    ' checked against the filter, so it is never marked IsFilterd.
                    aLogInfo.IsCalled = True
                End If


                '----------
                ' フィルタチェック
                '----------
                If (aLogInfo.IsCalled = False) AndAlso GlobalVar.ConfigInfo.Filter.IsMatch(aLogInfo) Then
                    aLogInfo.IsFilterd = True
                End If
            Next
        Next

        ' 色を検出
        For Each aLogLines In logLinesList
            For Each log As LogInfo In aLogLines.Lines

                ' Every line's color is recorded, whether the line was called, filtered or
                ' neither.
                GlobalVar.ConfigInfo.Colors.AddDetectColor(log.RGB)

            Next
        Next

        '----------
        ' 著作物ログ出力
        '----------
        _OriginalLogHandler.Read(logLinesList)
        ' ReadCommit follows Read once for each batch.
        _OriginalLogHandler.ReadCommit()


    End Sub


    ''' <summary>
    ''' 新しいログを追記した新しいファイルを保存した時の処理
    ''' </summary>
    Private Sub RecvLog_FormDisp(logLinesList As List(Of LogLines))

        ' The whole batch is sent, called and filtered lines included; only their flags mark them.
        _formHandleThread.SendLog(logLinesList)

    End Sub


    '■著作物ログ

    ''' <summary>
    ''' ご自由にお使いください
    ''' </summary>
    Private Sub _OriginalLogHandler_SendOriginalLog(message As String) Handles _OriginalLogHandler.SendOriginalLog

        ' Wraps the message in one HTML log line and feeds it to LogRecvProcedure. From there it
        ' is queued, saved, analyzed and displayed like lines read from the file.
        Dim originalLog As String
        originalLog = CreateOriginalLog(message)

        ' ログ行作成
        Dim aLogLines As LogLines
        Dim aLogList As New List(Of String)
        aLogList.Add(originalLog)
        aLogLines = New LogLines(DateTime.Now, aLogList, False, False)

        LogRecvProcedure(aLogLines)

    End Sub

    ''' <summary>
    ''' オリジナルログ作成
    ''' </summary>
    Friend Shared Function CreateOriginalLog(message As String) As String

        Dim aLogInfo As New LogInfo()

        ' DOLLLも選択色使用
        aLogInfo.RGB = GlobalVar.ConfigInfo.Colors.GetRGBByColorAlias("JALMERIX")

        ' Removes any # and adds exactly one, so 00ff00 and #00ff00 both become #00ff00.
        aLogInfo.RGB = "#" & aLogInfo.RGB.Replace("#", "")
        aLogInfo.Type = LogInfo.eLogType.Log
        aLogInfo.Message = message


        ' ログ行作成
        Dim originalLog As String
        originalLog = aLogInfo.CreateLogLineHtml()

        Return originalLog
    End Function


    ''' <summary>
    ''' フォームに対して情報を送る
    ''' </summary>
    Private Sub _OriginalLogHandler_SendSignal(signalInfo As SignalInfo) Handles _OriginalLogHandler.SendSignal

        _formHandleThread.SendMessage("ControlBar.Signal", signalInfo)

    End Sub


    ''' <summary>
    ''' DOLが終了した時の監視
    ''' </summary>
    Private Sub _process_Exited(sender As Object, e As System.EventArgs) Handles _process.Exited

        '----------
        ' フォーム表示用の終了通知を送信
        '----------
        _formHandleThread.SendMessage("ControlBar.ProcessStopped", Nothing)

        '----------
        ' タスク
        '----------
        GlobalVar.TaskTrayHandler.LogThreadMenuItem_ProcessStopped(CInt(_threadSeqNo))

    End Sub


    ''' <summary>
    ''' 終了処理
    ''' </summary>
    Friend Sub Dispose()

        ' Stops the form thread started in the constructor and drops the reference to it.
        _formHandleThread.Dispose()
        _formHandleThread = Nothing

    End Sub

End Class
End Namespace
