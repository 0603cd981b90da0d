Imports System.IO
Imports System.Threading
Imports JALMERIX

''' <summary>
''' The start (AppMain): one instance only, and a chat log that appears in the watched folder gets
''' its control bar and log window.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SecondStart_EndsAtOnce()
        Using running As New Mutex(True, Define.Product.MutexKey)
            Dim start As New Thread(AddressOf AppMain.Main)
            start.SetApartmentState(ApartmentState.STA)
            start.Start()
            Assert.True(start.Join(5000))
        End Using
    End Sub

    <Fact>
    Public Sub ChatLogInWatchedFolder_GetsControlBarAndLogWindow()
        ' What AppMain.Main sets going before its message loop.
        GlobalVar.DebugMatchingStrings = New List(Of String)
        GlobalVar.ConfigInfo = New Config.ConfigInfo
        GlobalVar.ConfigInfo.Load()
        GlobalVar.ConfigInfo.Refresh()
        If GlobalVar.TaskTrayHandler Is Nothing Then GlobalVar.TaskTrayHandler = New TaskTrayHandler
        Dim watcher As New DOL.LogWatchThread
        watcher.WatchStart()

        Directory.CreateDirectory(Define.Path.DolLogDir)
        Dim fileName As String = Date.Now.ToString("yyyyMMddHHmmss") & ".html"
        Dim logPath As String = Path.Combine(Define.Path.DolLogDir, fileName)
        Dim handler As DOL.LogHandleThread = Nothing
        Try
            WriteLog(logPath, New List(Of String) From {HtmlLine("ffffff", "Alice>hello")})
            ' The watcher keys the handler by the file's full name.
            WaitFor("the log's handler", Function()
                                             handler = GlobalVar.LogHandleContainers.Values.FirstOrDefault(Function(h) h IsNot Nothing)
                                             Return handler IsNot Nothing
                                         End Function)

            Dim bar As ControlBarForm = ControlBar(handler)
            WaitFor("the control bar", Function() OnForm(bar, Function() bar.Visible))
            Dim window As LogWindowForm = LogWindow(handler)
            WaitFor("the log window's line", Function() AllTabText(window).Contains("hello"))
        Finally
            watcher.WatchStop()
            If handler IsNot Nothing Then handler.Dispose()
            GlobalVar.AssignedFormConfigNo.Clear()
            File.Delete(logPath)
            File.Delete(Path.Combine(Define.Path.ChatSaveDir, fileName.Substring(0, 6), fileName))
        End Try
    End Sub

End Class
