Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports JALMERIX
Imports JALMERIX.DOL

''' <summary>
''' The log pipeline: reader, saver, timer rules and the forms, plus the colour helpers.
''' </summary>
Public Class PipelineTests

    Private Const TarotStart As String = "『太陽』のタロットを引きました"
    Private Const TarotEnd As String = "タロットの効果が切れました"
    Private Const LogoutIn5 As String = "ログアウトまで5秒"

#Region "OriginalLogHandler"
    ''' <summary>Feeds batches of system lines to one OriginalLogHandler and records what it raises.</summary>
    Private Class Recorder
        Friend ReadOnly Handler As New OriginalLogHandler
        Friend ReadOnly Signals As New List(Of SignalInfo)
        Friend ReadOnly Logs As New List(Of String)

        Sub New()
            AddHandler Handler.SendSignal, Sub(s)
                                               SyncLock Signals
                                                   Signals.Add(s)
                                               End SyncLock
                                           End Sub
            AddHandler Handler.SendOriginalLog, Sub(m)
                                                    SyncLock Logs
                                                        Logs.Add(m)
                                                    End SyncLock
                                                End Sub
        End Sub

        Sub Feed(ByVal detectTime As DateTime, ByVal ParamArray messages As String())
            Dim html As New List(Of String)
            For Each m As String In messages
                html.Add(HtmlLine("80aaff", m))
            Next
            Handler.Read(New LogLines(detectTime, html, False, False).Lines)
            Handler.ReadCommit()
        End Sub

        Function Kinds() As SignalInfo.eSignal()
            SyncLock Signals
                Return Signals.Select(Function(s) s.Signal).ToArray()
            End SyncLock
        End Function
    End Class

    <Fact>
    Public Sub Signals_StartsAndEnds()
        Dim now As DateTime = Date.Now
        Dim lineTime As DateTime = now.Date.Add(New TimeSpan(now.Hour, now.Minute, now.Second))

        ' Storm and tarot: end times 2 minutes and 2h59m30s after the line.
        Dim started As New Recorder
        started.Feed(now, "嵐が来ました！　帆を広げていると転覆してしまいます！", TarotStart)
        Assert.Equal(lineTime.AddMinutes(2), started.Signals.Single(Function(s) s.Signal = SignalInfo.eSignal.ArashiStart).EndTime)
        Assert.Equal(lineTime.Add(New TimeSpan(2, 59, 30)), started.Signals.Single(Function(s) s.Signal = SignalInfo.eSignal.TarotStart).EndTime)

        ' A start and its end in one batch hand on only the end.
        Dim inOneBatch As New Recorder
        inOneBatch.Feed(now, TarotStart, TarotEnd)
        Assert.Equal({SignalInfo.eSignal.TarotEnd}, inOneBatch.Kinds())

        ' A tarot drawn 2h49m29s ago has its 10-minute reminder due within a second; the game's end
        ' line in a later batch is handed on and stops that reminder.
        Dim drawnEarlier As DateTime = now - New TimeSpan(2, 49, 29)
        Dim running As New Recorder
        running.Feed(drawnEarlier, TarotStart)
        Dim ended As New Recorder
        ended.Feed(drawnEarlier, TarotStart)
        ended.Feed(now, TarotEnd)
        Assert.Equal({SignalInfo.eSignal.TarotStart, SignalInfo.eSignal.TarotEnd}, ended.Kinds())

        Thread.Sleep(2000)
        Assert.Contains("*** タロット残り　約10分", running.Logs)
        Assert.Empty(ended.Logs)
    End Sub

    <Fact>
    Public Sub Signals_LogoutAndCancel()
        Dim now As DateTime = Date.Now
        ' The logout falls 5.4 s after its line, so a line 4 s old logs out within 1.4 s.
        Dim fourSecondsAgo As DateTime = now.AddSeconds(-4)

        Dim loggedOut As New Recorder
        loggedOut.Feed(now, TarotStart)
        loggedOut.Feed(fourSecondsAgo, LogoutIn5)

        Dim cancelled As New Recorder
        cancelled.Feed(fourSecondsAgo, LogoutIn5, "ログアウトがキャンセルされました")

        ' The generated logout line ends the tarot at once and drops a start in its batch.
        Dim logoutLine As New Recorder
        logoutLine.Feed(now, TarotStart, "*** ログアウト")
        Assert.Equal({SignalInfo.eSignal.TarotEnd}, logoutLine.Kinds())

        Thread.Sleep(2500)
        Assert.Equal("*** ログアウト", loggedOut.Logs(0))
        Assert.StartsWith("*** タロット残り　約2時間59分", loggedOut.Logs(1))
        Assert.Empty(cancelled.Logs)
    End Sub
#End Region

#Region "Colours"
    <Fact>
    Public Sub Colours_AcceptHashAndBareForms()
        Dim expected As Color = Color.FromArgb(&H80, &HAA, &HFF)
        For Each rgb As String In {"#80aaff", "80AAFF"}
            Assert.True(L3.Util.Colors.IsRGB(rgb))
            Assert.Equal(expected, L3.Util.Colors.RGBtoColor(rgb, False))
        Next
        Assert.Equal("#80aaff", L3.Util.Colors.ColorToRGB(expected))

        Assert.False(L3.Util.Colors.IsRGB("#80aaf"))
        Assert.Equal(Color.Empty, L3.Util.Colors.RGBtoColor("", True))
        Assert.Throws(Of ArgumentException)(Function() L3.Util.Colors.RGBtoColor("#80aaf", False))
    End Sub
#End Region

#Region "Whole pipeline"
    <Fact>
    Public Sub ChatLog_ReachesFormsTimersAndSaveFile_AndIsReadBackOnRestart()
        For Each dir As String In {Define.Path.ConfigDir, Define.Path.ChatSaveDir}
            L3.Util.CreateDirectory(dir)
        Next
        ' A tall log window: Mono's X11 driver can hang when a text box scrolls on one form thread
        ' while another form thread reads X events, so the lines here must fit without scrolling.
        Declares.WritePrivateProfileString("LogWindow_1-#1)", "Height", "460", Define.Path.AppIniFilePath)
        GlobalVar.ConfigInfo = New Config.ConfigInfo
        GlobalVar.ConfigInfo.Load()
        GlobalVar.ConfigInfo.Refresh()
        If GlobalVar.TaskTrayHandler Is Nothing Then GlobalVar.TaskTrayHandler = New TaskTrayHandler
        GlobalVar.LogHandleContainers = New Dictionary(Of String, LogHandleThread)
        GlobalVar.AssignedFormConfigNo.Clear()

        Dim logDir As String = Path.Combine(Path.GetTempPath(), "jalmerix-log-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(logDir)
        Dim fileName As String = Date.Now.ToString("yyyyMMddHHmmss") & ".html"
        Dim logPath As String = Path.Combine(logDir, fileName)
        Dim savePath As String = Path.Combine(Define.Path.ChatSaveDir, Date.Now.ToString("yyyyMM"), fileName)
        Dim lines As New List(Of String)

        Dim handler As LogHandleThread = Nothing
        Try
            ' Started as the watcher does on a new file, then told of each growth. A first read
            ' that fails (the log not there yet) and a pass that fails (the save file blocked by a
            ' folder) leave the later reads and passes working.
            handler = New LogHandleThread(logPath, 1)
            GlobalVar.LogHandleContainers.Add(logPath, handler)
            Assert.ThrowsAny(Of IOException)(Sub() handler.LogDetectProcedure())
            WriteLog(logPath, lines)
            Directory.CreateDirectory(savePath)
            handler.LogDetectProcedure()
            WaitFor("the failed pass", Function() CType(Field(handler, "_logLinesQueue"), Queue(Of LogLines)).Count = 0 AndAlso Not CBool(Field(handler, "_isRecvBusy")))
            Directory.Delete(savePath)
            Dim window As LogWindowForm = LogWindow(handler)
            Dim bar As ControlBarForm = ControlBar(handler)
            Dim grow = Sub(rgb As String, text As String)
                           lines.Add(HtmlLine(rgb, text))
                           WriteLog(logPath, lines)
                           handler.LogDetectProcedure()
                       End Sub

            grow("ffffff", "Alice>hello")
            WaitFor("the All tab", Function() AllTabText(window).Contains("hello"))
            ' So does a read that fails (the log briefly gone).
            File.Move(logPath, logPath & "~")
            Assert.ThrowsAny(Of IOException)(Sub() handler.LogDetectProcedure())
            File.Move(logPath & "~", logPath)
            grow("ffffff", "Carol>time：noon")
            grow("f2f279", "Bob >>>psst")
            grow("f2f279", ">> Bob>hi back")
            ' Storm and tarot start the control bar's timers; the game's tarot end clears its own.
            grow("80aaff", "嵐が来ました！　帆を広げていると転覆してしまいます！")
            grow("80aaff", TarotStart)
            WaitFor("the timers", Function() OnForm(bar, Function() bar.ArashiTimerLabel.Text <> "" AndAlso bar.TarotTimerLabel.Text = "2:59"))
            grow("80aaff", TarotEnd)
            WaitFor("the tarot end", Function() OnForm(bar, Function() bar.TarotTimerLabel.Text = ""))
            Assert.NotEqual("", OnForm(bar, Function() bar.ArashiTimerLabel.Text))
            grow("80aaff", LogoutIn5)
            WaitFor("the logout line", Function() AllTabText(window).Contains("*** ログアウト"))

            Assert.Contains("嵐が来ました", AllTabText(window))
            ' The line's menu splits at the first "：" after the talker.
            Dim shown As String = AllTabText(window).Split(ControlChars.Cr, ControlChars.Lf).Single(Function(l) l.Contains("noon"))
            Dim picked As LogInfo = LogInfo.LogSplitForContextMenu(shown, Color.White)
            Assert.Equal({"Carol", "time：noon"}, {picked.Talker, picked.Message})
            ' Both tells wait in the partner's tab, and each colour gets a tab button.
            Assert.Equal(2, OnForm(window, Function() CType(Field(window, "_PoolLog"), Dictionary(Of String, List(Of LogInfo)))("Tell:Bob").Count))
            Assert.True(OnForm(window, Function() window.LogTellLinkButton.Enabled))
            Assert.Equal(Color.FromArgb(&HF2, &HF2, &H79), OnForm(window, Function() window.LogSelectPanel.Controls.OfType(Of CC_LinkLabel).Single(Function(b) "#f2f279".Equals(b.Tag)).ForeColor))

            handler.Dispose()
            handler = Nothing
            Assert.True(window.IsDisposed)
            Assert.True(bar.IsDisposed)

            ' Restart: the saved file is read back first, and the game log gives nothing twice.
            Dim saved As String = File.ReadAllText(savePath)
            Assert.Equal(1, Regex.Matches(saved, "hello").Count)
            Dim reads As New List(Of LogLines)
            Dim reader As New LogReader(logPath, savePath)
            AddHandler reader.ReadCompleted, Sub(read) reads.Add(read)
            reader.Read()
            Assert.True(reads(0).IsFromSaveFile)
            Assert.Equal(Regex.Matches(saved, "<FONT").Count, reads(0).Lines.Count)
            Assert.Contains(reads(0).Lines, Function(l) l.Message = "*** ログアウト")
            ' A generated line's text comes back the same from the HTML it is written as.
            Dim generated As String = "a &lt; b < c & d"
            Assert.Equal(generated, New LogLines(Date.Now, New List(Of String) From {LogHandleThread.CreateOriginalLog(generated)}, False, False).Lines(0).Message)
            Assert.Empty(reads.Skip(1).SelectMany(Function(r) r.Lines))
        Finally
            If handler IsNot Nothing Then handler.Dispose()
            GlobalVar.AssignedFormConfigNo.Clear()
            If Directory.Exists(savePath) Then Directory.Delete(savePath)
            File.Delete(savePath)
            Directory.Delete(logDir, True)
        End Try
    End Sub
#End Region

End Class
