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
            handler = WaitForLogForms("hello")
        Finally
            watcher.WatchStop()
            If handler IsNot Nothing Then handler.Dispose()
            GlobalVar.AssignedFormConfigNo.Clear()
            File.Delete(logPath)
            File.Delete(Path.Combine(Define.Path.ChatSaveDir, fileName.Substring(0, 6), fileName))
        End Try

        ' A scan that fails, here while the folder is gone (the watcher's default reports that),
        ' does not end the watching.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "watch" & fileName)
        Directory.CreateDirectory(folder)
        Dim plain As New L3.FileTimerWatcher With {.Directory = folder, .IsNotifyCreated = True}
        Dim created As String = Nothing
        AddHandler plain.FileCreated, Sub(p) created = p
        plain.WatchStart()
        Try
            Directory.Delete(folder)
            Thread.Sleep(500)
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, fileName), "")
            WaitFor("the file in the folder that came back", Function() created IsNot Nothing)
        Finally
            plain.WatchStop()
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mono posts Application.Exit's quit message to a window of the first thread that used
    ''' Windows Forms, as the main thread is in the program; so Main runs in a domain of its own.
    ''' </summary>
    <Fact>
    Public Sub TrayExit_WithALogOpen_EndsMain()
        Dim domain As AppDomain = AppDomain.CreateDomain("start", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Assert.True(CType(domain.CreateInstanceAndUnwrap(GetType(TrayExitRun).Assembly.FullName, GetType(TrayExitRun).FullName), TrayExitRun).Run())
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

End Class

Public Class TrayExitRun
    Inherits MarshalByRefObject

    ''' <summary>Whether Main returned.</summary>
    Public Function Run() As Boolean
        ' The tray menu's click comes through the main thread's message loop.
        Dim mainLoop As Control = Nothing
        Dim start As New Thread(Sub()
                                    Dim onMain As New Control
                                    Dim handle As IntPtr = onMain.Handle
                                    mainLoop = onMain
                                    AppMain.Main()
                                End Sub)
        start.SetApartmentState(ApartmentState.STA)
        start.Start()
        WaitFor("the main thread", Function() mainLoop IsNot Nothing)
        ' The loop runs once the watcher has started.
        mainLoop.Invoke(New MethodInvoker(Sub()
                                          End Sub))

        Directory.CreateDirectory(Define.Path.DolLogDir)
        Dim fileName As String = Date.Now.ToString("yyyyMMddHHmmss") & ".html"
        Dim logPath As String = Path.Combine(Define.Path.DolLogDir, fileName)
        Try
            WriteLog(logPath, New List(Of String) From {HtmlLine("ffffff", "Alice>bye")})
            WaitForLogForms("bye")
            Dim exitItem As MenuItem = CType(GetType(TaskTrayHandler).GetProperty("_ExitMenuItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(GlobalVar.TaskTrayHandler, Nothing), MenuItem)
            mainLoop.BeginInvoke(New MethodInvoker(AddressOf exitItem.PerformClick))
            Return start.Join(10000)
        Finally
            File.Delete(logPath)
            File.Delete(Path.Combine(Define.Path.ChatSaveDir, fileName.Substring(0, 6), fileName))
        End Try
    End Function

End Class
