' Turns a growing HTML log file into batches of new body lines and raises each batch through
' ReadCompleted as a LogLines. The first Read goes to ReadFirst, which loads the saved copy if one
' exists and then the live log. Every later Read goes to ReadEvery, which returns only the
' live-log lines past those already counted. ReadAppendedLog does all the file work and keeps the
' header, the footer and _readLogCount across both files. So when the saved copy is read first,
' the live-log read skips as many lines as the saved copy counted.
Imports System.IO
Imports System.Text.RegularExpressions
Imports JALMERIX.L3

Namespace DOL
Class LogReader


#Region "メンバー変数"
    Private _logFilePath As String
    Private _saveFilePath As String
    Private _IsBusy As Boolean
    Private _IsDetectionInBusy As Boolean = False
    ''' <summary>
    ''' Lines already consumed: the header plus the counted body lines, with the footer left out.
    ''' Skip-mode reads pass over this many lines and then replace the value.
    ''' </summary>
    Private _readLogCount As Integer = 0

    Private _headerLines As New List(Of String)
    Private _footerLines As New List(Of String)

    ''' <summary>
    ''' A saved-file line that matches this pattern (a tag in angle brackets, a bracketed part, then
    ''' " *** ") is returned but not counted. The skip applied to the live log therefore leaves such
    ''' lines out.
    ''' </summary>
    Private _countIgnoreLineRegex() As Regex = New Regex() {New Regex("<(.+?)?>\[(.+?)?\] \*\*\* ")}
    Private _isFirstRead As Boolean = True
#End Region


#Region "コンストラクタ"
    Friend Sub New(ByVal LogFilePath As String, ByVal SavedFilePath As String)
        _logFilePath = LogFilePath
        _saveFilePath = SavedFilePath
    End Sub
#End Region
#Region "プロパティ"
    Friend ReadOnly Property HeaderLines As List(Of String)
        Get
            Return _headerLines
        End Get
    End Property
    Friend ReadOnly Property FooterLines As List(Of String)
        Get
            Return _footerLines
        End Get
    End Property
#End Region
#Region "イベント"
    Friend Event ReadCompleted(ByVal LogLines As LogLines)
#End Region

#Region "メソッド"
    Friend Sub Read()
        If _isFirstRead = True Then
            _isFirstRead = False
            ReadFirst()
        Else
            ReadEvery()
        End If
    End Sub

    Private Sub ReadFirst()
        _IsBusy = True
        Try
            Dim dt As DateTime = Date.Now
            Dim appendLines As List(Of String)
            Dim readLines As List(Of String)
            If System.IO.File.Exists(_saveFilePath) Then
                ' This read fills the header and footer lists and sets the count. The live-log
                ' read below then runs in skip mode and returns only the lines past those the
                ' saved file counted.
                readLines = ReadAppendedLog(_saveFilePath, True)
                RaiseReadComplated(Date.MinValue, readLines, True, True)
            End If

            readLines = ReadAppendedLog(_logFilePath, False)
            If readLines.Count > 0 Then
                ' The newest backlog line is held back and sent after a read-start marker, timed
                ' now and flagged as not a first read, so handlers see it as fresh. The other
                ' lines go out as the first-read batch with Date.MinValue.
                Dim strAppendLine As String = LogHandleThread.CreateOriginalLog(OriginalLogHandler.CON_ORIGINAL_LOG_READSTART)
                appendLines = New List(Of String)
                appendLines.Add(strAppendLine)
                appendLines.Add(readLines(readLines.Count - 1))
                readLines.RemoveAt(readLines.Count - 1)
                RaiseReadComplated(Date.MinValue, readLines, False, True)
                RaiseReadComplated(dt, appendLines, False, False)
            End If
        Finally
            ' Cleared even when the read throws, so later reads still run.
            SyncLock Me
                _IsBusy = False
            End SyncLock
        End Try
        If _IsDetectionInBusy = True Then
            _IsDetectionInBusy = False
            ReadEvery()
        End If
    End Sub
    Private Sub ReadEvery()
        ' Re-entry while a read is running only sets the flag. The running read repeats once when
        ' it finishes. Read events come on pool threads, so the flag is checked and set under a lock.
        SyncLock Me
            If _IsBusy = True Then
                _IsDetectionInBusy = True
                Exit Sub
            End If
            _IsBusy = True
        End SyncLock
        Try
            Dim dt As DateTime = Date.Now
            Dim readLines As List(Of String) = ReadAppendedLog(_logFilePath, False)

            RaiseReadComplated(dt, readLines, False, False)
        Finally
            ' Cleared even when the read throws, so later reads still run.
            SyncLock Me
                _IsBusy = False
            End SyncLock
        End Try
        If _IsDetectionInBusy = True Then
            _IsDetectionInBusy = False
            ReadEvery()
        End If
    End Sub
    ''' <summary>
    ''' Returns the body lines not yet seen and updates _readLogCount. Header mode is used while
    ''' _headerLines is empty. It takes the lines through the one starting "&lt;BODY bgcolor=" as
    ''' header, takes those from "&lt;/BODY&gt;" on as footer, and returns the rest. Skip mode reads
    ''' past the first _readLogCount lines and stops at "&lt;/BODY&gt;". Example: 10 header lines, 5
    ''' body lines and 2 footer lines return 5 lines and set the count to 15. If 3 lines are then
    ''' inserted before the footer, the next call returns those 3 and sets 18.
    ''' </summary>
    Private Function ReadAppendedLog(ByVal path As String, ByVal isFromSavedFile As Boolean) As List(Of String)

        L3.Logger.Log(LogLevels.Method, "Start")
        Const CON_DOL_FOOTER_START As String = "</BODY>"
        Dim returnLines As New List(Of String)


        Dim fs As FileStream = Nothing
        Dim sr As IO.StreamReader = Nothing
        Dim isHeader As Boolean = False
        Dim isLogBody As Boolean = False
        Dim isFooter As Boolean = False
        Try
            If _headerLines.Count = 0 Then
                isHeader = True
            Else
                isHeader = False
            End If

            Dim readIndex As Integer '読み込み位置

            readIndex = 0

            fs = New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

            sr = New IO.StreamReader(fs)
            If isHeader = True Then
                isLogBody = True
                Do While sr.Peek() > -1
                    readIndex += 1
                    Dim oneLine As String = sr.ReadLine()
                    If isLogBody = True Then
                        _headerLines.Add(oneLine)
                        L3.Logger.Log(LogLevels.ReadLog, "[" & readIndex & "]" & oneLine.Replace(vbCrLf, ""))
                    End If
                    If oneLine.StartsWith(CON_DOL_FOOTER_START) = True Then
                        isFooter = True
                    End If
                    If isFooter = True Then
                        _footerLines.Add(oneLine)
                        L3.Logger.Log(LogLevels.ReadLog, "[" & readIndex & "]" & oneLine.Replace(vbCrLf, ""))
                        ' Footer lines add nothing to the count, so the count ends at the last
                        ' body line, which is where appended lines will appear.
                        readIndex -= 1
                    End If
                    If isLogBody = False And isFooter = False Then
                        returnLines.Add(oneLine)
                        L3.Logger.Log(LogLevels.ReadLog, "[" & readIndex & "]" & oneLine.Replace(vbCrLf, ""))
                        If isFromSavedFile = True Then
                            For Each reg As Regex In _countIgnoreLineRegex
                                If reg.IsMatch(oneLine) = True Then
                                    readIndex -= 1
                                    Exit For
                                End If
                            Next reg
                        End If
                    End If
                    If oneLine.StartsWith("<BODY bgcolor=") = True Then
                        isLogBody = False
                    End If


                Loop
            End If
            If isHeader = False Then
                Do While sr.Peek() > -1
                    readIndex += 1
                    If readIndex <= _readLogCount Then
                        sr.ReadLine()
                    Else
                        Dim oneLine As String = sr.ReadLine()
                        If oneLine.StartsWith(CON_DOL_FOOTER_START) = True Then
                            ' The footer line is not counted, so the next read checks this
                            ' position again.
                            readIndex -= 1
                            Exit Do
                        End If
                        returnLines.Add(oneLine)
                        L3.Logger.Log(LogLevels.ReadLog, oneLine.Replace(vbCrLf, ""))
                    End If


                Loop
            End If
            sr.Close()
            sr = Nothing
            fs.Close()
            fs = Nothing
            ' This line is reached only when no exception was thrown. A failed read keeps the old
            ' count, so the next read starts from the same position.
            _readLogCount = readIndex

        Catch ex As Exception
            L3.Logger.Log(LogLevels.ErrorLog, ex.ToString)
            Throw ex
        Finally
            If sr IsNot Nothing Then
                sr.Close()
                sr = Nothing
            End If

            If fs IsNot Nothing Then
                fs.Close()
                fs = Nothing
            End If
            L3.Logger.Log(LogLevels.Method, "End")
        End Try


        Return returnLines

    End Function
    Private Sub RaiseReadComplated(ByVal DetectTime As DateTime, ByVal lines As List(Of String), ByVal IsFromSaveFile As Boolean, ByVal IsFirstRead As Boolean)
        ' Handlers run synchronously on this thread, before the caller clears its busy flag.
        Dim logLines As LogLines = New LogLines(DetectTime, lines, IsFromSaveFile, IsFirstRead)
        RaiseEvent ReadCompleted(logLines)
    End Sub
#End Region


End Class
End Namespace
