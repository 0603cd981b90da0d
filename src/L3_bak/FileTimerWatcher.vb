' Polls a directory on a timer and raises FileCreated, FileUpdated or FileDeleted by keeping two
' parallel arrays: the matching files' full paths and their last-write times formatted to the
' millisecond. WatchStart records this baseline and starts the timer. Each tick lists the
' directory again, checks the old paths for deletion or a changed timestamp, and scans the new
' list for paths not in the old one. It then replaces the baseline with the new list and freshly
' read timestamps. Events are raised synchronously on the timer's thread-pool thread during the
' tick.
Namespace L3_bak
Class FileTimerWatcher

    Friend IsNotifyCreated As Boolean = False
    Friend IsNotifyUpdated As Boolean = False
    Friend IsNotifyDeleted As Boolean = False
    Friend Directory As String = ""
    Friend Filter As String = "*"
    Friend Interval As Integer = 1000
    Friend IgnoreDirectoryNotExistsError As Boolean = False

    Friend Event FileCreated(ByVal FullPath As String)
    Friend Event FileUpdated(ByVal FullPath As String)
    Friend Event FileDeleted(ByVal FullPath As String)

    Private WithEvents _timer As New Timers.Timer
    Private _isTimerStarterd As Boolean = False
    Private _isBusy As Boolean = False
    Private _busyLock As New Object
    Private _filePath() As String = {}
    Private _fileDate() As String = {}
    ''' <summary>
    ''' Timestamps are compared as strings in this format, so two writes within the same millisecond
    ''' look identical.
    ''' </summary>
    Private _dateCompareFormat As String = "yyyyMMdd_HHmmss_fff"

    Private Delegate Sub MsgSendDelegate(ByVal message As String, ByVal param As Object)


    Friend Sub WatchStart()
        If _isTimerStarterd Then Exit Sub
        ' When the directory is missing and that is tolerated, the method returns without starting
        ' the timer, so no events arrive until WatchStart is called again.
        If IgnoreDirectoryNotExistsError AndAlso Not IO.Directory.Exists(Directory) Then Exit Sub
        _filePath = GetFileList(Directory, Filter)
        ' An empty list has UBound -1, so ReDim gives an empty date array and the loop below does
        ' not run.
        ReDim _fileDate(UBound(_filePath))
        For i = 0 To UBound(_filePath)
            _fileDate(i) = IO.File.GetLastWriteTime(_filePath(i)).ToString(_dateCompareFormat)
        Next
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


        ' The timer fires on a thread-pool thread; while a tick is still running, later ticks
        ' return at once. The flag is tested and set under a lock, so two ticks cannot both pass.
        SyncLock _busyLock
            If _isBusy Then Exit Sub
            _isBusy = True
        End SyncLock

        Dim nowFilelist() As String
        Try
            nowFilelist = GetFileList(Directory, Filter)
        Catch
            ' A tick whose listing fails clears the flag, so the next tick tries again against the
            ' same baseline.
            _isBusy = False
            Throw
        End Try

        Dim i As Integer
        Dim j As Integer
        Dim isNewFile As Boolean

        If IsNotifyUpdated Or IsNotifyDeleted Then
            For i = 0 To UBound(_filePath)
                ' Updates are judged from the saved timestamp at the same index as the path, which
                ' is why both arrays are rebuilt together.
                If IO.File.Exists(_filePath(i)) Then
                    If IsNotifyUpdated Then
                        If _fileDate(i) <> IO.File.GetLastWriteTime(_filePath(i)).ToString(_dateCompareFormat) Then
                            OnMsgSend("updated", _filePath(i))
                        End If
                    End If
                Else
                    If IsNotifyDeleted Then OnMsgSend("deleted", _filePath(i))
                End If
            Next
        End If

        If IsNotifyCreated Then
            For i = 0 To UBound(nowFilelist)
                isNewFile = True
                ' Each new path is checked against every old path, so the cost grows with the
                ' product of the two list sizes; for example, 200 files before and after means up
                ' to 40,000 comparisons.
                For j = 0 To UBound(_filePath)
                    If nowFilelist(i) = _filePath(j) Then
                        isNewFile = False
                        Exit For
                    End If
                Next
                If isNewFile Then OnMsgSend("created", nowFilelist(i))
            Next
        End If

        _filePath = nowFilelist
        ' Timestamps are read again here, after the handlers have run, so writes made by the
        ' handlers themselves are absorbed into the new baseline.
        ReDim _fileDate(UBound(_filePath))
        For i = 0 To UBound(_filePath)
            _fileDate(i) = IO.File.GetLastWriteTime(_filePath(i)).ToString(_dateCompareFormat)
        Next
        _isBusy = False
    End Sub

    Private Sub EventRaiser(ByVal message As String, ByVal param As Object)
        Dim me_invoke As New MsgSendDelegate(AddressOf Me.OnMsgSend)
        me_invoke.BeginInvoke(message, param, New Object(), New Object())
    End Sub

    Private Sub OnMsgSend(ByVal message As String, ByVal param As Object)

        Select Case message.ToLower

            Case "created"
                RaiseEvent FileCreated(param.ToString)

            Case "updated"
                RaiseEvent FileUpdated(param.ToString)

            Case "deleted"
                RaiseEvent FileDeleted(param.ToString)

        End Select
    End Sub

    Public Function GetFileList(ByVal ipath As String, ByVal filePattern As String) As String()
        Dim arr(-1) As String
        Dim d As New IO.DirectoryInfo(ipath)
        Dim f() As IO.FileInfo
        Dim i As Integer
        ' The pattern goes to GetFiles unchanged, and only files at the top level of the directory
        ' are listed.
        f = d.GetFiles(filePattern)
        For i = 0 To UBound(f)
            ReDim Preserve arr(UBound(arr) + 1)
            arr(UBound(arr)) = f(i).FullName
        Next
        Return arr
    End Function

End Class

End Namespace
