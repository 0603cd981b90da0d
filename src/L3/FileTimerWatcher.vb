' Polls a directory on a timer and raises FileCreated, FileUpdated or FileDeleted by comparing
' successive snapshots that map each matching file's full path to its length. WatchStart builds
' the first snapshot without raising anything and then starts the timer. Each tick calls
' FileUpdateCheck, which takes a new snapshot, diffs it against the previous one, and hands each
' change to a delegate invoked asynchronously, so the tick does not wait for handlers. A
' lock-guarded busy flag keeps overlapping ticks from diffing at the same time. Interval is read
' only in WatchStart, while Directory, Filter and the notify flags are read on every tick.
Namespace L3
<System.Diagnostics.DebuggerStepThrough()> _
Class FileTimerWatcher

    Friend IsNotifyCreated As Boolean = False
    Friend IsNotifyUpdated As Boolean = False
    Friend IsNotifyDeleted As Boolean = False
    Friend Directory As String = ""
    Friend Filter As String = "*"
    Friend Interval As Integer = 100
    Friend IgnoreDirectoryNotExistsError As Boolean = False

    Friend Event FileCreated(ByVal FullPath As String)
    Friend Event FileUpdated(ByVal FullPath As String)
    Friend Event FileDeleted(ByVal FullPath As String)

    Private WithEvents _timer As New Timers.Timer
    Private _isTimerStarterd As Boolean = False
    Private _isBusy As Boolean = False
    Private _busyLock As New Object
    Private _fileList As Dictionary(Of String, Integer)

    Private Delegate Sub LogDetectionEventDelegate(ByVal message As String, ByVal param As Object)

    Friend Sub WatchStart()

        'すでに監視している場合は、処理から抜ける
        If _isTimerStarterd Then Exit Sub

        ' An empty snapshot before the first check means a restart after WatchStop does not
        ' compare against files seen before the stop.
        _fileList = New Dictionary(Of String, Integer)
        FileUpdateCheck(True)

        'タイマーを開始する
        _timer.Interval = Interval
        _timer.AutoReset = True
        _timer.Start()
        _isTimerStarterd = True

    End Sub

    Friend Sub WatchStop()
        _isTimerStarterd = False
        _timer.Stop()
    End Sub

    Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _timer.Elapsed
        FileUpdateCheck(False)
    End Sub


    Friend Function FileUpdateCheck(ByVal IsFirst As Boolean) As Boolean

        'すでに処理中の場合の考慮（タイマーはスレッドプールで重なって走るので、確認と設定を一度に行う）
        SyncLock _busyLock
            If _isBusy Then Return True
            _isBusy = True
        End SyncLock

        'DirectoryNotExistsErrorの場合は、監視をスキップする（ゲームの再起動などを許容するため）
        If Not IO.Directory.Exists(Directory) AndAlso IgnoreDirectoryNotExistsError Then
            _isBusy = False
            Return True
        End If

        Dim befList = _fileList
        Try
            ' If listing fails, for example because the directory is missing and that is not
            ' tolerated, the assignment never happens and _fileList keeps the previous snapshot.
            _fileList = GetFileList(Directory, Filter)
        Catch
            ' 一覧が取れなかった回も処理中を解き、次の回で前回の一覧と比べ直す
            _isBusy = False
            Throw
        End Try

        If IsFirst Then
            _isBusy = False
            Return True
        End If


        'ファイルが作成または変更された場合
        If IsNotifyCreated OrElse IsNotifyUpdated Then
            For Each after As KeyValuePair(Of String, Integer) In _fileList
                'ファイルが作成された場合
                If IsNotifyCreated Then
                    If Not befList.ContainsKey(after.Key) Then
                        LogDetectionEventAsync("Created", after.Key)
                    End If
                End If
                'ファイルが変更された場合
                If IsNotifyUpdated Then
                    If befList.ContainsKey(after.Key) Then
                        ' Only a change in length counts as an update: a file rewritten at the
                        ' same size, such as 100 bytes replaced by another 100, is not reported.
                        If after.Value <> befList.Item(after.Key) Then

                            LogDetectionEventAsync("Updated", after.Key)
                        End If
                    End If
                End If
            Next
        End If

        'ファイルが削除された場合
        If IsNotifyDeleted Then
            For Each before As KeyValuePair(Of String, Integer) In befList
                If Not _fileList.ContainsKey(before.Key) Then
                    LogDetectionEventAsync("Deleted", before.Key)
                End If
            Next
        End If
        _isBusy = False
        Return True
    End Function

    Friend Function GetFileList(ByVal dir As String, ByVal filePatterns As String) As Dictionary(Of String, Integer)
        Dim _listDictionary As New Dictionary(Of String, Integer)
        Dim d As New IO.DirectoryInfo(dir)
        Dim f() As IO.FileInfo
        Dim filePattern As String
        ' Filter may hold several patterns separated by "|", e.g. "*.txt|*.log"; a file matching
        ' two patterns is listed once.
        For Each filePattern In filePatterns.Split("|")
            f = d.GetFiles(filePattern)
            For Each fileInfo As IO.FileInfo In f
                ' Refresh re-reads the file's attributes so that Length reflects its current size.
                fileInfo.Refresh()
                _listDictionary(fileInfo.FullName) = fileInfo.Length
            Next
        Next

        Return _listDictionary

    End Function

    Private Sub LogDetectionEventAsync(ByVal message As String, ByVal param As Object)

        Dim invokeDelegate As New LogDetectionEventDelegate(AddressOf Me.LogDetectionEvent)
        invokeDelegate.BeginInvoke(message, param, Nothing, Nothing)

    End Sub

    Private Sub LogDetectionEvent(ByVal message As String, ByVal param As Object)
        Select Case message.ToLower
            Case "created"
                RaiseEvent FileCreated(param.ToString)
            Case "updated"
                RaiseEvent FileUpdated(param.ToString)
            Case "deleted"
                RaiseEvent FileDeleted(param.ToString)
        End Select
    End Sub


End Class
End Namespace
