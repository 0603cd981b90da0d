' Polls a log file on a timer and raises LogChanged with the body lines added since the last read.
' Each read takes in the whole file, then skips the fixed header lines, the lines already
' delivered and the trailing footer lines. WatchStart first delivers the existing backlog and then
' starts the timer. A tick runs only when the file size has changed since the last successful
' read.
Imports System.IO

Namespace DOL
    Public Class LogWatcher
        ''' <summary>
        ''' time is DateTime.MinValue for backlog lines and the read time for new ones.
        ''' </summary>
        Public Delegate Sub LogChangedEventHandler(ByVal lines As ArrayList, ByVal time As DateTime)
        Public Event LogChanged As LogChangedEventHandler

        ''' <summary>
        ''' Log監視タイマーオブジェクト
        ''' </summary>
        Private LogWatchTimer As Timer
        ''' <summary>
        ''' Logファイルパス
        ''' </summary>
        Private _logFilePath As String = String.Empty
        ''' <summary>
        ''' 一時ログファイルパス
        ''' </summary>
        Private _tempFilePath As String = String.Empty
        ''' <summary>
        ''' 前回読み込んだログのサイズ
        ''' </summary>
        Private _previousLogSize As Integer = 0

        ''' <summary>
        ''' DOL Header Line count.
        ''' </summary>
        Private _headerLineCount As Integer = 5

        ''' <summary>
        ''' DOL Footer Line count.
        ''' </summary>
        Private _footerLineCount As Integer = 2

        ''' <summary>
        ''' Loaded Line count.
        ''' </summary>
        Private _loadedLineCount As Integer = 0

        ''' <summary>
        ''' ログ監視間隔(ms)を設定/取得します。
        ''' </summary>
        Public Property WatchInterval() As Double
            Get
                ' The timer is shared with the caller, so changing the interval here changes the
                ' caller's timer too.
                Return LogWatchTimer.Interval
            End Get
            Set(ByVal Value As Double)
                LogWatchTimer.Interval = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="logFilePath"></param>
        ''' <param name="timer"></param>
        Public Sub New(ByVal logFilePath As String, ByRef timer As Timer)
            LogWatchTimer = timer
            _logFilePath = logFilePath
            _previousLogSize = 0
            ' 300 ms is the default, which WatchInterval can change.
            LogWatchTimer.Interval = 300            'Interval=300[ms]
            AddHandler LogWatchTimer.Tick, AddressOf LogWatchTimer_Elapsed
        End Sub

        Public Function WatchStart() As Boolean
            Dim allLines As ArrayList = GetAppendedLines()
            If allLines IsNot Nothing AndAlso allLines.Count > 0 Then
                Dim nowTime As DateTime = DateTime.Now
                ' Every line except the last goes out as backlog. With a single line, this list is
                ' empty.
                Dim firstLines As ArrayList = allLines.GetRange(0, allLines.Count - 1)
                RaiseEvent LogChanged(firstLines, DateTime.MinValue)

                Dim finalLine As ArrayList = New ArrayList
                finalLine.Add(allLines(allLines.Count - 1))
                Dim lastModified As DateTime = File.GetLastWriteTime(_logFilePath)
                ' Only the newest existing line is sent with the current time.
                RaiseEvent LogChanged(finalLine, nowTime)
            End If

            LogWatchTimer.Start()
        End Function

        Public Function WatchStop() As Boolean
            LogWatchTimer.Stop()
        End Function

        Private Sub LogWatchTimer_Elapsed(ByVal sender As Object, ByVal e As EventArgs)
            ' Stopping the timer during the read makes the interval count from the end of each
            ' read instead of overlapping reads.
            LogWatchTimer.Stop()

            Dim lines As ArrayList = GetAppendedLines()

            If lines Is Nothing = False AndAlso lines.Count > 0 Then
                RaiseEvent LogChanged(lines, DateTime.Now)
            End If

            LogWatchTimer.Start()
        End Sub

        Private Function GetAppendedLines() As ArrayList
            If File.Exists(_logFilePath) = False Then
                Return Nothing
            End If

            'Check file size
            Dim fileInfo As New FileInfo(_logFilePath)
            Dim logSize As Integer = fileInfo.Length
            ' Only an equal size skips the read; a file that grew or shrank is read again.
            If _previousLogSize = logSize Then
                'サイズが全く異なっていれば読む前から差分ある
                'サイズが同じだとマシンによっては未反映ということないか？
                Return Nothing
            End If

            Dim tempNeeded As Boolean = False
            Dim lines As New ArrayList
            If tempNeeded = True Then
                'Copy log file
                If File.Exists(_tempFilePath) = True Then
                    File.Delete(_tempFilePath)
                End If

                File.Copy(_logFilePath, _tempFilePath)
                Dim currentLineCount As Integer = 0
                Dim sr As StreamReader = New StreamReader(_tempFilePath)
                Do While sr.Peek() >= 0
                    currentLineCount += 1
                    Dim line As String = sr.ReadLine()
                    lines.Add(line)
                Loop
                sr.Close()
                sr = Nothing
            Else
                ' FileShare.ReadWrite allows reading while the game still has the file open for
                ' writing.
                Dim fs As New FileStream(_logFilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim sr As StreamReader = New StreamReader(fs)
                While sr.Peek() > -1
                    lines.Add(sr.ReadLine)
                End While
                sr.Close()
                fs.Close()
                sr = Nothing
                fs = Nothing
            End If

            If GlobalVar.IsDebugMode AndAlso Path.GetFileName(_logFilePath).StartsWith("JALMERIX_Tester") Then
                ' The tester file has no footer, and this count stays 0 for the rest of this
                ' watcher's life.
                _footerLineCount = 0
            End If
            ' Example: 5 header, 10 body and 2 footer lines with 7 already loaded give 17 -
            ' (5+7+2) = 3 new lines from index 12, and the loaded count becomes 10. Fewer lines
            ' than header, loaded and footer together (a file still being written) give nothing yet.
            Dim maxLineNumber As Integer = lines.Count - (_headerLineCount + _loadedLineCount + _footerLineCount)
            ' Returning here leaves _previousLogSize unchanged, so the next tick reads the file
            ' again even if its size has not changed.
            If maxLineNumber < 0 Then Return Nothing
            lines = lines.GetRange(_headerLineCount + _loadedLineCount, maxLineNumber)
            _loadedLineCount += lines.Count
            '次回用
            _previousLogSize = logSize

            If tempNeeded = True Then
                '一時ログファイルの削除
                File.Delete(_tempFilePath)
            End If

            Return lines
        End Function
    End Class
End Namespace
