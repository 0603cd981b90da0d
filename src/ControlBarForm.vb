''' <summary>
''' A borderless toolbar window that turns log events into alerts, tracks one external process and
''' counts down two timers. Other threads drive it through SendMessage string keys: these store the
''' process, set timer end times or pass log entries to RaiseCallAction. RaiseCallAction combines
''' the entries' actions and then cancels the screen saver, plays a sound, shows popups, activates
''' the process window or opens an alert dialog. Each toggle button whose Tag is "1" suppresses one
''' of those reactions. GenericTimer, started in Load, reads the same end-time fields to update the
''' labels, and it shrinks or restores the bar's width. Closing only hides the form unless
''' _formCloseFlag has been set.
''' </summary>
Public Class ControlBarForm
    Inherits L3_BorderessForm

    '変数
    Friend FormConfigNo As Integer = -1
    ''' <summary>
    ''' Shown with the watched file's name in the window title.
    ''' </summary>
    Friend FormThreadNo As Integer = -1
    ''' <summary>
    ''' Only the file-name part is used, for the title.
    ''' </summary>
    Friend WatchFilePath As String = ""

    ''' <summary>
    ''' Button clicks forward string keys to this object; the receiver must recognise those exact
    ''' keys.
    ''' </summary>
    Friend formHandleThread As FormHandleThread

    ''' <summary>
    ''' Stays Nothing until a "SetDOLProcess" message arrives; every WakeupWindow call and the click
    ''' handlers check for Nothing first.
    ''' </summary>
    Private WithEvents _DOLProcess As Process = Nothing
    'タロットのタイマー終了日時
    Private _TarotTimerEndDT As DateTime = DateTime.MinValue
    '嵐のタイマー終了日時
    Private _ArashiTimerEndDT As DateTime = DateTime.MinValue

    'フォーム
    Private Const CON_SETTING_TopMost As String = "TopMost"
    ''' <summary>
    ''' These keys name values stored under this form's section of the application ini file.
    ''' </summary>
    Private Const CON_SETTING_AutoLocation As String = "AutoLocation"
    Private Const CON_SETTING_AutoCompact As String = "AutoCompact"
    Private Const CON_SETTING_AutoMinimize As String = "AutoMinimize"
    ''' <summary>
    ''' Created in Load; the menu click handlers call PutSetting on it, so they depend on Load
    ''' having run.
    ''' </summary>
    Private _formInfoKeeper As L3.FormInfoKeeper
    ''' <summary>
    ''' Last position that was accepted; Move snaps back to it when the form leaves the work area,
    ''' and FormPositionInScreen updates it.
    ''' </summary>
    Private _formPrevLocation As Point
    ''' <summary>
    ''' Full size captured at Load; compact and minimize modes restore the width from it.
    ''' </summary>
    Private _formPrevSize As Size
    ''' <summary>
    ''' Only True lets FormClosing actually close; it is set by "Dispose" or by Windows shutting
    ''' down.
    ''' </summary>
    Private _formCloseFlag As Boolean

    ''' <summary>
    ''' Created on the first alert and reused; set back to Nothing when the dialog is clicked.
    ''' </summary>
    Friend _AlertDialog As AlertDialog
    Friend _PopupWindow As PopupWindow

    ''' <summary>
    ''' Both timer labels start empty, so nothing shows until a signal sets an end time.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        TarotTimerLabel.Text = ""
        ArashiTimerLabel.Text = ""
    End Sub
    ''' <summary>
    ''' Keys are matched without regard to case, because both sides are lowercased; unknown keys are
    ''' ignored. arg must have the type each key expects.
    ''' </summary>
    Friend Sub SendMessage(ByVal key As String, ByVal arg As Object)
        L3.Logger.Log(LogLevels.Method, "Start")

        Select Case key.ToLower()
            Case "Show".ToLower()
                Me.Show()
                ' Switching TopMost off and then on pushes the window above the others, and the
                ' user's setting is then put back.
                Dim tempTopMost = Me.TopMost
                Me.TopMost = False
                Me.TopMost = True
                Me.TopMost = tempTopMost
            Case "SetDOLProcess".ToLower()
                ' arg must be a Process; Nothing would fail on the next line.
                _DOLProcess = arg
                _DOLProcess.EnableRaisingEvents = True
                DolToActiveToolStripButton.Enabled = True

            Case "RaiseCallAction".ToLower()
                Dim logInfoList As List(Of DOL.LogInfo) = arg
                RaiseCallAction(logInfoList)

            Case "Signal".ToLower()
                Dim SignalInfo As DOL.SignalInfo = arg
                ' Start signals store the end time that the timer tick counts down to. TarotEnd
                ' clears the tarot countdown at once, and the arashi countdown clears itself when
                ' it expires. Other signals change nothing.
                Select Case SignalInfo.Signal
                    Case DOL.SignalInfo.eSignal.ArashiStart
                        _ArashiTimerEndDT = SignalInfo.EndTime
                    Case DOL.SignalInfo.eSignal.TarotStart
                        _TarotTimerEndDT = SignalInfo.EndTime
                    Case DOL.SignalInfo.eSignal.TarotEnd
                        _TarotTimerEndDT = DateTime.MinValue
                        TarotTimerLabel.Text = ""
                    Case DOL.SignalInfo.eSignal.TarotEffect
                End Select

            Case "SoundStop".ToLower
                GlobalVar.SoundControler.SoundStop()
            Case "ProcessStopped".ToLower
                ' Runs the same steps as a process exit: the bar is hidden and its config number
                ' is released.
                DOLProcess_Exited()

            ' Plain Close is cancelled in FormClosing and only hides the form; "Dispose" sets the
            ' flag first, so the form really closes.
            Case "Close".ToLower
                Me.Close()
            Case "Dispose".ToLower
                _formCloseFlag = True
                Me.Close()
            Case Else
        End Select
        L3.Logger.Log(LogLevels.Method, "End")
    End Sub

    ''' <summary>
    ''' ・LogInfoのCallActionに基づいて、指定されている対応をとる
    '''   1.スクリーンセーバー終了
    '''   2.サウンド再生
    '''   3.DOLアクティブ化
    '''   4.警告ダイアログを出す
    '''   5.通知ポップアップ
    ''' </summary>
    ''' <param name="logInfoList"></param>
    Private Sub RaiseCallAction(ByVal logInfoList As List(Of DOL.LogInfo))

        '--------------------
        'CallActionの内容を一つにマージする
        'この内容に従ってコールアクションまたはデタミナを実行する
        '--------------------
        Dim CallAction As Config.CallAction = Nothing
        ' Entries without an action are skipped. The first action becomes the base, and each later
        ' one is merged into the running result; for example, with entries [Nothing, A, B] the
        ' result is Merge(A, B).
        For Each LogInfo In logInfoList
            If LogInfo.CallAction Is Nothing Then
                Continue For
            ElseIf CallAction Is Nothing Then
                CallAction = LogInfo.CallAction
            Else
                CallAction = Config.CallAction.Merge(CallAction, LogInfo.CallAction)
            End If
        Next
        ' When no entry carries an action, nothing at all happens, not even popups or alerts.
        If CallAction Is Nothing Then Exit Sub
        '--------------------
        'スクリーンセーバー解除
        '--------------------
        If CallAction.ScreenSaverCancel = True AndAlso _
           DeterScreenSaverToolStripButton.Tag.ToString() <> "1" Then
            ' A Tag of "1" on a toggle button means the user has suppressed that reaction.
            L3.Util.ScreenSaverCancel()
        End If

        '--------------------
        'サウンド制御
        '--------------------
        Dim SoundFilePath = ""
        ' Sound 1 wins. Its name is joined to the sound folder, and if that file does not exist
        ' the path is cleared so that sound 2 gets a chance.
        If SoundFilePath = "" AndAlso _
            CallAction.Sound1Use = True AndAlso _
            (CallAction.Sound1File.Length > 0) AndAlso _
            DeterSound1ToolStripButton.Tag.ToString <> "1" Then
            SoundFilePath = IO.Path.Combine(Define.Path.SoundDir(), CallAction.Sound1File)
            If IO.File.Exists(SoundFilePath) = False Then SoundFilePath = ""
        End If
        ' Sound 2 is tried only if sound 1 produced no path; its file value goes to SoundPlay
        ' unchanged.
        If SoundFilePath = "" AndAlso _
           CallAction.Sound2Use = True AndAlso _
           CallAction.Sound2File.Length > 0 AndAlso _
           DeterSound2ToolStripButton.Tag.ToString() <> "1" Then
            SoundFilePath = CallAction.Sound2File
        End If
        If SoundFilePath <> "" Then
            GlobalVar.SoundControler.SoundPlay(SoundFilePath)
        End If

        ' Popups are raised for each flagged entry, not from the merged action. Each popup uses
        ' the entry's own text and its HTML-style colour string.
        If DeterPopupToolStripButton.Tag.ToString <> "1" Then
            For Each LogInfo In logInfoList
                If LogInfo.CallAction IsNot Nothing AndAlso LogInfo.CallAction.NoticePopup = True Then
                    Call_Popup(LogInfo.LineTextT, Drawing.ColorTranslator.FromHtml(LogInfo.RGB))
                End If
            Next
        End If

        ' Activation uses the merged action, so a single flagged entry is enough.
        If CallAction.DolActive = True AndAlso _
           DeterActiveToolStripButton.Tag.ToString() <> "1" Then
            WakeupWindow(_DOLProcess)
        End If
        ' Each flagged entry cancels the screen saver and activates the process window, whatever
        ' the screen-saver and activate toggles say; only the alert toggle is checked.
        If DeterAlertToolStripButton.Tag.ToString() <> "1" Then
            For Each LogInfo In logInfoList
                If LogInfo.CallAction IsNot Nothing AndAlso LogInfo.CallAction.AlertDialog = True Then
                    L3.Util.ScreenSaverCancel()
                    WakeupWindow(_DOLProcess)
                    ' One dialog collects lines from every entry; it is created lazily and hooked
                    ' once.
                    If _AlertDialog Is Nothing Then
                        _AlertDialog = New AlertDialog
                        AddHandler _AlertDialog.AlertDialog_Clicked, AddressOf AlertDialog_Clicked
                    End If
                    _AlertDialog.Show()
                    _AlertDialog.AppendLog(LogInfo.LineTextT, LogInfo.RGB)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Any activation of the bar silences a sound that is still playing.
    ''' </summary>
    Private Sub ControlBarForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        GlobalVar.SoundControler.SoundStop()
    End Sub

    ''' <summary>
    ''' Settings go in a section named after FormConfigNo; for example, config 2 uses "MenuBar(2)".
    ''' </summary>
    Private Sub MenuBarForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        L3.Logger.Log(LogLevels.SubRoutine, "Start")

        Dim FormIdentifier = String.Format("MenuBar({0})", FormConfigNo)
        _formInfoKeeper = New L3.FormInfoKeeper(Me, Define.Path.AppIniFilePath, FormIdentifier)
        _formInfoKeeper.isAutoSaveSize = False


        ' The TopMost assignment below depends on these calls having filled the menu items'
        ' Checked states.
        _formInfoKeeper.GetSetting(CON_SETTING_AutoCompact, MenuBarCompactToolStripMenuItem.Checked, False)
        _formInfoKeeper.GetSetting(CON_SETTING_AutoMinimize, MenuBarMinimizeToolStripMenuItem.Checked, False)

        _formInfoKeeper.GetSetting(CON_SETTING_TopMost, MenuBarTopMostToolStripMenuItem.Checked, True)
        _formInfoKeeper.GetSetting(CON_SETTING_AutoLocation, MenuBarLocationAdjustToolStripMenuItem.Checked, True)

        Me.TopMost = MenuBarTopMostToolStripMenuItem.Checked

        Dim FileName = IO.Path.GetFileName(WatchFilePath)
        ' For example, thread 3 watching C:\logs\chat.txt gets the title "3:chat.txt".
        Me.Text = String.Format("{0}:{1}", FormThreadNo, FileName)
        ' The baseline location and size are recorded before the timer starts, so compact mode has
        ' a full width to restore.
        _formPrevLocation = Me.Location
        _formPrevSize = Me.Size


        GenericTimer.Start()

        ' This popup is set to appear at the bottom right with the given speed, time and opacity;
        ' Call_Popup builds one with default settings only if this reference is Nothing.
        _PopupWindow = New PopupWindow
        With _PopupWindow
            .DisplayPosition = PopupWindow.DisplayPositions.BottomRight
            .DisplaySpeed = 3
            .DisplayTime = 7
            .Opacity = 0.8
        End With
        AddHandler _PopupWindow.PopupWindow_Clicked, AddressOf PopupWindow_Clicked
        L3.Logger.Log(LogLevels.SubRoutine, "End")
    End Sub

    Private Sub MenuBarForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.BringToFront()
    End Sub

    Private Sub MenuBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A Windows shutdown must not be cancelled, so it is treated like an explicit dispose.
        If e.CloseReason = CloseReason.WindowsShutDown Then
            _formCloseFlag = True
        End If
        If _formCloseFlag = False Then
            Me.Visible = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' With auto-location on, a move that takes the form wholly outside the primary work area is
    ''' undone. For example, with a work area from 0 to 1920 wide, a Left of 1950 restores the saved
    ''' location.
    ''' </summary>
    Private Sub ControlBarForm_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If MenuBarLocationAdjustToolStripMenuItem.Checked Then
            If Me.Right < SystemInformation.WorkingArea.Left Then
                Me.Location = _formPrevLocation
                Exit Sub
            End If
            If Me.Bottom < SystemInformation.WorkingArea.Top Then
                Me.Location = _formPrevLocation
                Exit Sub
            End If
            If Me.Left > SystemInformation.WorkingArea.Right Then
                Me.Location = _formPrevLocation
                Exit Sub
            End If
            If Me.Top > SystemInformation.WorkingArea.Bottom Then
                Me.Location = _formPrevLocation
                Exit Sub
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' ResizeEnd also fires when a drag-move ends, so every finished move or resize is clamped and
    ''' becomes the new restore point.
    ''' </summary>
    Private Sub ControlBarForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        If MenuBarLocationAdjustToolStripMenuItem.Checked Then
            FormPositionInScreen()
        End If
    End Sub

    ''' <summary>
    ''' The form is clamped using the work area's width and height measured from 0. For example,
    ''' with a work area 1040 high and a form 100 high at Top 1000, Top becomes 940. Maximized or
    ''' minimized windows are left alone.
    ''' </summary>
    Private Sub FormPositionInScreen()
        If Me.WindowState <> FormWindowState.Normal Then Exit Sub

        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0

        If Me.Top + Me.Height > SystemInformation.WorkingArea.Height Then
            Me.Top = SystemInformation.WorkingArea.Height - Me.Height
        End If
        If Me.Left + Me.Width > SystemInformation.WorkingArea.Width Then
            Me.Left = SystemInformation.WorkingArea.Width - Me.Width
        End If
        _formPrevLocation = Me.Location
    End Sub

    ''' <summary>
    ''' Width in pixels while compacted and the cursor is elsewhere.
    ''' </summary>
    Private Const CON_COMPACT_WIDTH As Integer = 40
    ''' <summary>
    ''' The bounds test includes the edges. Only the width changes, so the height stays as it is.
    ''' </summary>
    Private Sub FormAutoCompact()
        Dim MousePosX = Cursor.Position.X
        Dim MousePosY = Cursor.Position.Y
        If Me.Top <= MousePosY And MousePosY <= Me.Top + Me.Height And _
           Me.Left <= MousePosX And MousePosX <= Me.Left + Me.Width Then
            Me.Width = _formPrevSize.Width
        Else
            Me.Width = CON_COMPACT_WIDTH
        End If
    End Sub
    ''' <summary>
    ''' The bar shrinks to a strip one pixel wider than its left padding; a padding of 4 gives 5
    ''' pixels.
    ''' </summary>
    Private Sub FormAutoMinimize()
        Dim MousePosX = Cursor.Position.X
        Dim MousePosY = Cursor.Position.Y
        If Me.Top <= MousePosY And MousePosY <= Me.Top + Me.Height And _
           Me.Left <= MousePosX And MousePosX <= Me.Left + Me.Width Then
            Me.Width = _formPrevSize.Width
        Else
            Me.Width = Me.Padding.Left + 1
        End If
    End Sub

    ''' <summary>
    ''' Compact mode takes precedence if both flags were ever set, although the click handlers keep
    ''' them exclusive.
    ''' </summary>
    Private Sub GenericTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenericTimer.Tick
        If MenuBarCompactToolStripMenuItem.Checked = True Then
            FormAutoCompact()
        ElseIf MenuBarMinimizeToolStripMenuItem.Checked = True Then
            FormAutoMinimize()
        End If

        If _TarotTimerEndDT <> DateTime.MinValue Then
            ' Seconds that remain until the end time. Negative values mean the end time has
            ' passed.
            Dim tarotT As Integer = DateDiff(DateInterval.Second, DateTime.Now, _TarotTimerEndDT)
            Select Case tarotT
                ' 120 seconds or more shows H:mm, built by adding the seconds to
                ' DateTime.MinValue; for example, 3725 s shows "1:02" and 150 s shows "0:02". From
                ' 1 to 119 it shows raw seconds. At zero or below it clears and stops.
                Case Is >= 120
                    TarotTimerLabel.Text = String.Format("{0:H:mm}", DateTime.MinValue.AddSeconds(tarotT))
                Case 1 To 119
                    TarotTimerLabel.Text = tarotT
                Case Else
                    TarotTimerLabel.Text = ""
                    _TarotTimerEndDT = DateTime.MinValue
            End Select

        End If
        If _ArashiTimerEndDT <> DateTime.MinValue Then
            ' The arashi countdown always shows plain seconds and stops itself at zero.
            Dim arashiT As Integer = DateDiff(DateInterval.Second, DateTime.Now, _ArashiTimerEndDT)
            Select Case arashiT
                Case Is > 0
                    ArashiTimerLabel.Text = arashiT
                Case Else
                    ArashiTimerLabel.Text = ""
                    _ArashiTimerEndDT = DateTime.MinValue
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The item's Checked state has already changed when Click runs, so the new value is applied
    ''' and saved at once.
    ''' </summary>
    Private Sub MenuBarTopMostToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarTopMostToolStripMenuItem.Click
        Dim Checked = CType(sender, ToolStripMenuItem).Checked
        MyBase.TopMost = Checked
        _formInfoKeeper.PutSetting(CON_SETTING_TopMost, Checked, True)
    End Sub

    Private Sub MenuBarLocationAdjustToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarLocationAdjustToolStripMenuItem.Click
        Dim Checked = CType(sender, ToolStripMenuItem).Checked
        _formInfoKeeper.PutSetting(CON_SETTING_AutoLocation, Checked, True)
    End Sub

    ''' <summary>
    ''' Turning compact on switches minimize off in both the menu and the ini file. Turning it off
    ''' restores the full size captured at Load.
    ''' </summary>
    Private Sub MenuBarCompactToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarCompactToolStripMenuItem.Click
        Dim Checked = CType(sender, ToolStripMenuItem).Checked
        If Checked = True Then
            MenuBarMinimizeToolStripMenuItem.Checked = False
            _formInfoKeeper.PutSetting(CON_SETTING_AutoMinimize, False, True)
        Else
            Me.Size = _formPrevSize
        End If
        _formInfoKeeper.PutSetting(CON_SETTING_AutoCompact, Checked, True)
    End Sub
    Private Sub MenuBarMinimizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarMinimizeToolStripMenuItem.Click
        Dim Checked = CType(sender, ToolStripMenuItem).Checked
        If Checked = True Then
            MenuBarCompactToolStripMenuItem.Checked = False
            _formInfoKeeper.PutSetting(CON_SETTING_AutoCompact, False, True)
        Else
            Me.Size = _formPrevSize
        End If
        _formInfoKeeper.PutSetting(CON_SETTING_AutoMinimize, Checked, True)
    End Sub

    ''' <summary>
    ''' Hides only; the form can be shown again with "Show".
    ''' </summary>
    Private Sub MenuBarCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBarCloseToolStripMenuItem.Click
        Me.Visible = False
    End Sub


    ''' <summary>
    ''' Enabled only after "SetDOLProcess".
    ''' </summary>
    Private Sub DolToActiveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DolToActiveToolStripButton.Click
        WakeupWindow(_DOLProcess)
    End Sub

    Private Sub WindowSelectorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowSelectorButton.Click
        formHandleThread.SendMessage("LogWindowSelectForm.Show", Nothing)
    End Sub

    Private Sub OpenConfigToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenConfigToolStripButton.Click
        ' The settings screen runs on its own thread; this only sends it a message.
        TaskTrayHandler.ConfigFormShow()
    End Sub

    Private Sub ToFrontButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToFrontButton.Click
        formHandleThread.SendMessage("LogWindow.BringToFront", Nothing)

    End Sub
    Private Sub MoveToScreenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToScreenButton.Click
        formHandleThread.SendMessage("LogWindow.MoveToScreen", Nothing)
    End Sub
    ''' <summary>
    ''' Shared by all six suppress buttons. Each click flips Tag between "0" and "1", and "1" shows
    ''' × and makes RaiseCallAction skip that reaction.
    ''' </summary>
    Private Sub DeterToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeterScreenSaverToolStripButton.Click, DeterAlertToolStripButton.Click, DeterPopupToolStripButton.Click, DeterActiveToolStripButton.Click, DeterSound1ToolStripButton.Click, DeterSound2ToolStripButton.Click
        Dim tool = CType(sender, ToolStripButton)
        If tool.Tag = "1" Then
            tool.Tag = "0"
            tool.Text = ""
        Else
            tool.Tag = "1"
            tool.Text = "×"
        End If
    End Sub
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function ShowWindowAsync Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function IsIconic Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    Private Const SW_RESTORE As Integer = 9

    ''' <summary>
    ''' No activation happens without a process or without a positive Id.
    ''' </summary>
    Private Sub WakeupWindow(ByVal process As Process)
        If process Is Nothing Then Exit Sub
        If process.Id <= 0 Then Exit Sub
        WakeupWindow(process.MainWindowHandle)
    End Sub
    ''' <summary>
    ''' A minimized window is restored first (SW_RESTORE) and then brought to the foreground.
    ''' </summary>
    Private Sub WakeupWindow(ByVal hWnd As IntPtr)
        If IsIconic(hWnd) Then
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If

        SetForegroundWindow(hWnd)

    End Sub
    ''' <summary>
    ''' A replacement popup created here does not get the display settings applied in Load.
    ''' </summary>
    Private Sub Call_Popup(ByVal message As String, ByVal color As System.Drawing.Color)
        If _PopupWindow Is Nothing Then
            _PopupWindow = New PopupWindow
            AddHandler _PopupWindow.PopupWindow_Clicked, AddressOf PopupWindow_Clicked
        End If
        _PopupWindow.AppendMessage(message, color)
    End Sub
    ''' <summary>
    ''' A click on the popup silences the sound and brings the tracked process window forward.
    ''' </summary>
    Private Sub PopupWindow_Clicked()
        GlobalVar.SoundControler.SoundStop()
        If _DOLProcess IsNot Nothing Then
            If _DOLProcess.Id > 0 Then
                WakeupWindow(_DOLProcess)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The handler is unhooked and the reference dropped, so the next alert creates a fresh dialog.
    ''' </summary>
    Private Sub AlertDialog_Clicked()
        GlobalVar.SoundControler.SoundStop()
        If _DOLProcess IsNot Nothing Then
            If _DOLProcess.Id > 0 Then
                WakeupWindow(_DOLProcess)
            End If
        End If
        RemoveHandler _AlertDialog.AlertDialog_Clicked, AddressOf AlertDialog_Clicked
        _AlertDialog = Nothing
    End Sub
    ''' <summary>
    ''' The config number is freed, so it can be assigned to another bar.
    ''' </summary>
    Private Sub DOLProcess_Exited()
        DolToActiveToolStripButton.Enabled = False
        Me.Visible = False
        If GlobalVar.AssignedFormConfigNo.Contains(Me.FormConfigNo) Then
            GlobalVar.AssignedFormConfigNo.Remove(Me.FormConfigNo)
        End If
    End Sub

    Private Sub ControlBarForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter

    End Sub
    ''' <summary>
    ''' Has the same signature as SendMessage, so it can wrap that method.
    ''' </summary>
    Friend Delegate Sub Delegate_SendMessage(ByVal key As String, ByVal value As Object)
End Class
