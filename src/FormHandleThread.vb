' Manages the UI threads for one watched log file: a control bar and a window select form share
' one STA thread, and each numbered log viewer gets an STA thread of its own, each running its own
' message loop. Start claims a free form-config number in the shared global list, builds the
' control bar, adds a tray menu entry and creates viewer 1, so it must run before the other
' methods. SendLog pools each incoming batch of log lines, sends it to every viewer and passes
' called lines to the control bar. SendMessage routes named commands to the forms, and Dispose
' closes the forms and then aborts their threads.
Option Explicit On


Partial Friend Class FormHandleThread
    ' フォームスレッドの管理クラス

    Private _ThreadSeqNo As Integer
    ''' <summary>
    ''' Stays -1 until Start assigns a number from 1 upward; each viewer form receives it in its
    ''' constructor.
    ''' </summary>
    Private _formConfigNo As Integer = -1
    Private _WatchLogFilePath As String

    Private _SaveLogFilePath As String

#Region "ControlBarForm Threading"
    Private _ControlBarForm As ControlBarForm
    Private _ControlBarFormThread As Threading.Thread
#End Region

#Region "LogWindowSelectForm Threading"
    Private WithEvents _LogWindowSelectForm As LogWindowSelectForm
#End Region

#Region "LogWindowForm Threading"
    ''' <summary>
    ''' Keys are window numbers as strings ("1", "2", ...); a value is Nothing between
    ''' CreateLogWindowForm adding the key and the viewer's own thread creating the form.
    ''' </summary>
    Private _LogWindowForms As New Dictionary(Of String, LogWindowForm)
    Private _LogWindowFormsThread As New Dictionary(Of String, Threading.Thread)

    ''' <summary>
    ''' Set by the first SendLog call that carries lines, so viewer 1 is shown only once.
    ''' </summary>
    Private _isFirstReadCompleted As Boolean = False
    ''' <summary>
    ''' Highest window number created so far; "LogWindow.New" increments it before creating a
    ''' viewer, so numbers are not reused within this object.
    ''' </summary>
    Private _logWindowLastIndex As Integer = 0
    ''' <summary>
    ''' Every LogInfo received so far, replayed into a newly created viewer so it starts with the
    ''' full history.
    ''' </summary>
    Private _pooledLogList As New List(Of DOL.LogInfo)

#End Region

#Region " Constructor / Shared Method "

    Public Sub New(ByVal WatchLogFilePath As String, ByVal ThreadSeqNo As Integer, ByVal saveLogFilePath As String)
        Me._WatchLogFilePath = WatchLogFilePath
        Me._ThreadSeqNo = ThreadSeqNo
        Me._SaveLogFilePath = saveLogFilePath
    End Sub

#End Region

#Region "#Method : ReadLogInfoRaiseEvent"
    ''' <summary>
    ''' Takes the lowest number not yet in GlobalVar.AssignedFormConfigNo; if the list holds 1, 2
    ''' and 4, the loop stops at 3 and 3 is added.
    ''' </summary>
    Friend Sub Start()
        Dim assignedNo As Integer = 1
        Do
            If Not GlobalVar.AssignedFormConfigNo.Contains(assignedNo) Then
                Exit Do
            End If
            assignedNo += 1
        Loop
        GlobalVar.AssignedFormConfigNo.Add(assignedNo)
        Me._formConfigNo = assignedNo

        ' Returns only after both the control bar and the select form have handles, so the
        ' property assignments below reach a live form.
        CreateControlBarForm()

        ' フォーム規定値
        Me._ControlBarForm.FormConfigNo = Me._formConfigNo
        Me._ControlBarForm.FormThreadNo = Me._ThreadSeqNo

        ' フォームプロパティ
        Me._ControlBarForm.WatchFilePath = Me._WatchLogFilePath

        Me._ControlBarForm.formHandleThread = Me
        SendMessage_ControlBar("Show")


        ' タスクトレイのメニュー追加
        Dim caption As String = Nothing
        Dim month As String
        Dim day As String
        Dim hour As String
        Dim minute As String

        ' The name must be at least 14 characters or Substring throws. If characters 4 to 11 are
        ' "05241320" and ThreadSeqNo is 3, the caption is "[3] 05/24 13:20".
        Dim fileName As String = New IO.FileInfo(Me._WatchLogFilePath).Name.Substring(0, 14)
        month = fileName.Substring(4, 2)
        day = fileName.Substring(6, 2)
        hour = fileName.Substring(8, 2)
        minute = fileName.Substring(10, 2)
        caption = String.Format("[{0}] {1}/{2} {3}:{4}", Me._ThreadSeqNo, month, day, hour, minute)

        ' Clicking the entry's Open item calls TasktrayMenuItem_Clicked, which shows the control
        ' bar again.
        GlobalVar.TaskTrayHandler.LogThreadMenuItem_Add(Me._ThreadSeqNo, caption, AddressOf TasktrayMenuItem_Clicked)


        ' １ウインドウ目は生成する
        CreateLogWindowForm(1)

        Me._logWindowLastIndex = 1
    End Sub
#End Region

#Region "#Method : Dispose"
    ''' <summary>
    ''' Each form gets a dispose message only if it exists and is not yet disposed, and only then
    ''' are the threads aborted; _ControlBarFormThread is set by Start, so Start must have run.
    ''' </summary>
    Friend Sub Dispose()
        If Not Me._ControlBarForm Is Nothing AndAlso Not Me._ControlBarForm.IsDisposed Then
            SendMessage_ControlBar("Dispose")
        End If

        For Each key As String In Me._LogWindowForms.Keys
            If Not Me._LogWindowForms(key) Is Nothing AndAlso Not Me._LogWindowForms(key).IsDisposed Then
                SendMessage_LogWindow(key, "Dispose")
            End If
        Next

        If Not Me._LogWindowSelectForm Is Nothing AndAlso Not Me._LogWindowSelectForm.IsDisposed Then
            SendMessage_LogWindowSelectForm("Dispose")
        End If

        Me._ControlBarFormThread.Abort()
        For Each key As String In Me._LogWindowFormsThread.Keys
            Me._LogWindowFormsThread(key).Abort()
        Next
    End Sub


#End Region

#Region "#Method : SendMessage"
    ''' <summary>
    ''' Both sides are lower-cased, so the message name matches regardless of case; names not listed
    ''' are ignored.
    ''' </summary>
    Friend Sub SendMessage(ByVal message As String, Optional ByVal arg As Object = Nothing)

        Select Case message.ToLower()
            Case "LogWindow.BringToFront".ToLower()
                ' ログビューを全てアクティブにする
                For Each key As String In Me._LogWindowForms.Keys
                    SendMessage_LogWindow(key, "BringToFront")
                Next

            Case "LogWindow.MoveToScreen".ToLower()
                ' ログビューを画面がオーバーしないよう移動する
                ' 主にディスプレイの解像度変更時の対策
                For Each key As String In Me._LogWindowForms.Keys
                    SendMessage_LogWindow(key, "MoveToScreen")
                Next

            Case "LogWindowSelectForm.Show".ToLower()
                SendMessage_LogWindowSelectForm("Show", arg)

            Case "LogWindow.Open".ToLower()
                ' arg is the window number as a string, the same key used in _LogWindowForms.
                Dim key As String = CStr(arg)
                SendMessage_LogWindow(key, "Show")

            ' After viewers 1 and 2 exist, this creates viewer 3, replays the whole pooled history
            ' into it between Begin and Commit, then shows it.
            Case "LogWindow.New".ToLower()
                Me._logWindowLastIndex += 1
                Dim key As Integer = Me._logWindowLastIndex

                ' ログウィンドウ生成
                CreateLogWindowForm(key)

                SendMessage_LogWindow(CStr(key), "AppendLog_Begin")
                SendMessage_LogWindow(CStr(key), "AppendLog", Me._pooledLogList)
                SendMessage_LogWindow(CStr(key), "AppendLog_Commit")

                SendMessage_LogWindow(CStr(key), "Show")

            Case "ControlBar.Signal".ToLower()
                SendMessage_ControlBar("Signal", arg)

            Case "ControlBar.ProcessStopped".ToLower()
                ' ダラ起動元プロセス停止通知
                Me.DOLProcessStopped()

            Case Else 'nothing to do 
        End Select
    End Sub
#End Region

#Region "ControlBarForm Communication"
    Friend Sub SetDOLProcess(ByVal process As Process)
        SendMessage_ControlBar("SetDOLProcess", process)
    End Sub

#End Region

    ''' <summary>
    ''' Closes every viewer first, then notifies the control bar and closes it last.
    ''' </summary>
    Friend Sub DOLProcessStopped()
        For Each key As String In Me._LogWindowForms.Keys
            SendMessage_LogWindow(key, "Close")
        Next
        SendMessage_ControlBar("ProcessStopped")

        SendMessage_ControlBar("Close")

    End Sub


    ''' <summary>
    ''' An empty list returns at once, so the end entry is not logged for it.
    ''' </summary>
    Friend Sub SendLog(ByVal logLinesList As List(Of DOL.LogLines))
        JALMERIX.L3.Logger.Log(LogLevels.Functions, "Start")

        If logLinesList.Count = 0 Then Exit Sub

        Dim callLineList As New List(Of DOL.LogInfo)
        Dim newLogList As New List(Of DOL.LogInfo)

        For Each logLineItem As DOL.LogLines In logLinesList
            newLogList.AddRange(logLineItem.Lines)

            For Each logLine As DOL.LogInfo In logLineItem.Lines
                ' Lines from a first read are pooled and displayed but never counted as calls, so
                ' only lines arriving later trigger the control bar's call action.
                If logLine.IsCalled AndAlso Not logLineItem.IsFirstRead Then
                    callLineList.Add(logLine)
                End If
            Next
        Next

        ' ログビューへの送信
        Me._pooledLogList.AddRange(newLogList)

        ' Existing viewers receive only the new lines, each batch wrapped in Begin and Commit.
        For Each key As String In Me._LogWindowForms.Keys
            SendMessage_LogWindow(key, "AppendLog_Begin")
            SendMessage_LogWindow(key, "AppendLog", newLogList)
            SendMessage_LogWindow(key, "AppendLog_Commit")
        Next

        ' 初回起動時にログビュー１を表示する
        If Not Me._isFirstReadCompleted Then
            Me._isFirstReadCompleted = True
            Dim displayTargetKey As String = "1"
            SendMessage_LogWindow(displayTargetKey, "Show")
        End If

        If callLineList.Count > 0 Then
            SendMessage_ControlBar("RaiseCallAction", callLineList)
        End If

        L3.Logger.Log(LogLevels.Functions, "End")

    End Sub

    ''' <summary>
    ''' Starts the control bar thread and spins until both forms on it exist and have handles; the
    ''' thread creates the control bar first and the select form second, in that order.
    ''' </summary>
    Private Sub CreateControlBarForm()

        Me._ControlBarFormThread = New Threading.Thread(AddressOf ControlBarFormThread)
        Me._ControlBarFormThread.SetApartmentState(Threading.ApartmentState.STA)
        Me._ControlBarFormThread.Start()

        Do Until Not Me._ControlBarForm Is Nothing AndAlso Me._ControlBarForm.IsHandleCreated
            '生成待機
        Loop

        Do Until Not Me._LogWindowSelectForm Is Nothing AndAlso Me._LogWindowSelectForm.IsHandleCreated
            '生成待機
        Loop
    End Sub

    ''' <summary>
    ''' Reading Handle forces each handle to be created on this thread, which is what the waits in
    ''' CreateControlBarForm check; Application.Run with no form keeps this thread's message loop
    ''' running.
    ''' </summary>
    Private Sub ControlBarFormThread()

        Me._ControlBarForm = New ControlBarForm
        Dim handle As Integer = CInt(Me._ControlBarForm.Handle)

        Me._LogWindowSelectForm = New LogWindowSelectForm
        Dim handle2 As Integer = CInt(Me._LogWindowSelectForm.Handle)

        Application.Run()
    End Sub


    Private Sub CreateLogWindowForm(ByVal windowNo As Integer)
        ' A number that already has an entry returns without starting a second thread.
        If Me._LogWindowForms.ContainsKey(CStr(windowNo)) Then Exit Sub

        Dim thread As New Threading.Thread(AddressOf LogWindowFormThread)
        ' The table is replaced by a copy with the new entry, never changed in place, so another
        ' thread going through its keys (SendLog, Dispose) is not disturbed.
        Dim forms As New Dictionary(Of String, LogWindowForm)(Me._LogWindowForms)
        forms.Add(CStr(windowNo), Nothing)
        Me._LogWindowForms = forms
        ' The thread table, unlike the form table, is changed in place.
        Me._LogWindowFormsThread.Add(CStr(windowNo), Nothing)
        Me._LogWindowFormsThread(CStr(windowNo)) = thread
        Me._LogWindowFormsThread(CStr(windowNo)).SetApartmentState(Threading.ApartmentState.STA)
        Me._LogWindowFormsThread(CStr(windowNo)).Start(windowNo)

        ' The entry is added above with Nothing, so the new thread only sets its value, in a copy
        ' as above. Wait for the form, then its handle, before the number is offered in the select
        ' form.
        Do Until Me._LogWindowForms.ContainsKey(CStr(windowNo))
            '生成待機
        Loop

        Do Until Not Me._LogWindowForms(CStr(windowNo)) Is Nothing
            '生成待機
        Loop

        ' 表示待機のウインドウを生成した場合、ハンドル作成を待機する
        Do Until Me._LogWindowForms(CStr(windowNo)).IsHandleCreated
            '生成待機
        Loop

        ' The number is offered in the select form only once the viewer's handle exists.
        SendMessage_LogWindowSelectForm("AddWindowNumber", windowNo)
    End Sub
    Private Sub LogWindowFormThread(ByVal arg As Object)
        Dim key As String = CStr(arg)

        ' The key is the window number as a string, the entry CreateLogWindowForm added. The form
        ' goes into a copy of the table, as there.
        Dim forms As New Dictionary(Of String, LogWindowForm)(Me._LogWindowForms)
        forms(key) = New LogWindowForm(Me._ThreadSeqNo, key, Me._formConfigNo, Define.Path.AppIniFilePath, Me._SaveLogFilePath)
        Me._LogWindowForms = forms

        ' Reading Handle creates the handle on this thread, which ends the last wait in
        ' CreateLogWindowForm.
        Dim handle As Integer = CInt(Me._LogWindowForms(key).Handle)

        Me._LogWindowForms(key)._ParentThread = Me

        Application.Run()
    End Sub

    Friend Sub TasktrayMenuItem_Clicked(ByVal sender As MenuItem, ByVal e As EventArgs)
        SendMessage_ControlBar("Show")
    End Sub

    ''' <summary>
    ''' Choosing a number in the select form shows the viewer with that key.
    ''' </summary>
    Private Sub LogWindowSelectForm_LogWindowSelected(ByVal formKey As String) Handles _LogWindowSelectForm.LogWindowSelected
        SendMessage_LogWindow(formKey, "Show")
    End Sub
    Private Sub _LogWindowSelectForm_NewWindowOpen() Handles _LogWindowSelectForm.NewWindowOpen
        ' Routed through SendMessage, so it takes the same path as any other "LogWindow.New"
        ' request.
        SendMessage("LogWindow.New")
    End Sub
End Class
