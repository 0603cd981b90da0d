Imports System.Text.RegularExpressions

Imports JALMERIX.L3
Imports JALMERIX.Define
Imports System.IO

Partial Public Class LogWindowForm

#Region " 初期化処理 "
    ''' <summary>
    ''' Builds the window for one log view. It reads this window's saved settings through the form
    ''' info keeper and applies each one by calling the matching change handler directly. It then
    ''' prepares empty tab and pool dictionaries and shows the tab-selection panel. No tab box
    ''' exists until the form is first shown. WindowNo must parse as an integer, or CInt throws at
    ''' the next line.
    ''' </summary>
    Public Sub New(ByVal threadNo As Integer, ByVal WindowNo As String, ByVal ConfigNo As Integer, ByVal ConfigFilePath As String, ByVal saveLogFilePath As String)

        InitializeComponent()
        Me._windowNo = CInt(WindowNo)
        Me._saveLogFilePath = saveLogFilePath

        '書き込み設定ファイルの選択
        Dim FormKey As String = String.Format("LogWindow_{0}-#{1})", ConfigNo, WindowNo)

        '-----------------------------------------------------------
        ' フォーム情報準備
        '-----------------------------------------------------------
        Me._formInfoKeeper = New L3.FormInfoKeeper(Me, ConfigFilePath, FormKey)

        ' The materializer must exist before any setting is applied, because the ghost, border and
        ' opacity handlers called below all write to it.
        Me.GhostFormMaterializer = New L3.GhostFormMaterializer(Me)

        '最前面
        Me._formInfoKeeper.GetSetting("TopMost", Me.TopMostToggleButton.Checked, False)
        ' GetSetting loads the saved flag into the toggle, and calling the handler explicitly
        ' makes TopMost follow it. The handler also writes the value back with PutSetting, so
        ' every start stores the settings again.
        Me.TopMostToggleButton_CheckedChanged(Me.TopMostToggleButton, Nothing)

        '位置調整
        Me._formInfoKeeper.GetSetting("LocationInDisplay", Me.LocationAdjustToggleButton.Checked, False)
        ' This uses the same load-then-apply pattern. The handler only persists the flag, which
        ' ResizeEnd reads later.
        Me.LocationAdjustToggleButton_CheckedChanged(Me.LocationAdjustToggleButton, Nothing)

        'マウスイベント透過
        Me._formInfoKeeper.GetSetting("Ghost", Me.GhostToggleButton.Checked, False)
        ' Enables or disables the materializer to match the saved ghost flag.
        Me.GhostToggleButton_CheckedChanged(Me.GhostToggleButton, Nothing)

        '幽体枠
        Dim ghostBorder As Integer
        ' The border defaults to 1 when nothing is stored. The integer is cast straight to the
        ' border-set enum, so the stored value acts as a bit combination of sides.
        Me._formInfoKeeper.GetSetting("GhostBorder", ghostBorder, 1)
        Me.GhostToggleButton.BorderSet = CType(ghostBorder, CC_GhostLinkLabel.eBorderSet)
        ' Calling the border handler turns the border bits into the materializer's pause switch
        ' and stores the value again.
        Me._GhostBorderForm_SelectedBorderChanged(CType(ghostBorder, CC_GhostLinkLabel.eBorderSet))

        '透明度
        Dim value As Integer
        Me._formInfoKeeper.GetSetting("Opacity", value, 100)
        ' Clamps the saved opacity percent to the range 40..100. For example, a saved 25 becomes
        ' 40 and 130 becomes 100.
        value = Math.Max(Math.Min(value, 100), 40)
        ' The opacity handler sets FormOpacity to value/100, so 40 becomes 0.4, and persists the
        ' clamped value.
        Me._OpacityForm_ValueChanged(value)

        '背景色
        Me._BGColorForm = New BGColorForm
        ' The colour goes only into the hidden base box. Add_RichTextBox copies BackColor from
        ' that box into every new tab, which is how the saved colour reaches all tabs.
        Me._formInfoKeeper.GetSetting("BGColor_All", Me.CC_RichTextBox_Base.BackColor, System.Drawing.Color.Black)


        '連続同一ログを無視
        Me._formInfoKeeper.GetSetting("SameLogIgnore", Me.SameLogIgnoreToggleButton.Checked, False)
        ' The handler only persists the flag. AppendLog reads the toggle's Checked state directly
        ' for every line, so the rule needs nothing else here.
        Me.SameLogIgnoreToggleButton_CheckedChanged(Me.SameLogIgnoreToggleButton, Nothing)
        '-----------------------------------------------------------------------------------------------
        '' このフォームのスレッド番号を設定する
        '-----------------------------------------------------------------------------------------------
        Me._PoolLog = New Dictionary(Of String, List(Of JALMERIX.DOL.LogInfo))
        ' The visible label shows only the window number (format index 1). The thread number,
        ' argument 0, is not used in this text, but the tooltip below shows both as
        ' "[thread-#window]".
        Me.ThreadNoLabel.Text = String.Format("[#{1}]", threadNo, WindowNo)
        Me.ToolTip1.SetToolTip(Me.ThreadNoLabel, String.Format("[{0}-#{1}]", threadNo, WindowNo))

        ' Maps a tab key to its text box. Keys are "All", "Call", "Filter", an RGB string, or
        ' "Tell:" followed by a talker name.
        Me._TextBoxList = New Dictionary(Of String, CC_RichTextBox)
        ' The base box is a hidden template. Log text is never written to it; it is copied when
        ' tabs are created, and its parent hosts every tab box.
        Me.CC_RichTextBox_Base.Visible = False
        Me.LogSelectPanel.Visible = True
        Me.FormConfigPanel.Visible = False
        ' The Tell button stays disabled until AppendLog discovers the first Tell partner.
        Me.LogTellLinkButton.Enabled = False

    End Sub

    ''' <summary>
    ''' Has the same signature as SendMessage, so a message key and value can be passed to it
    ''' through a delegate.
    ''' </summary>
    Friend Delegate Sub Delegate_SendMessage(ByVal key As String, ByVal value As Object)

    ''' <summary>
    ''' Reads and writes this window's persisted settings under the key built in the constructor,
    ''' and repositions the form through SetPosition.
    ''' </summary>
    Private _formInfoKeeper As L3.FormInfoKeeper
    ''' <summary>
    ''' Receives the form opacity, the ghost enable flag and the border pause switch.
    ''' </summary>
    Private GhostFormMaterializer As L3.GhostFormMaterializer
    Private WithEvents _OpacityForm As OpacityForm
    Private WithEvents _GhostBorderForm As GhostBorderForm
    Private WithEvents _BGColorForm As BGColorForm
    ''' <summary>
    ''' Holds each tab's last written line as "rgb:lineText". Consecutive duplicates are detected
    ''' per tab, not across tabs.
    ''' </summary>
    Private _prevLogSourceLine As New Dictionary(Of String, String)
    ''' <summary>
    ''' While this is False, closing only hides the form. FormClose and a Windows shutdown set it so
    ''' the close really happens.
    ''' </summary>
    Private _formCloseFlag As Boolean

    Private _windowNo As Integer = 0
    Private _saveLogFilePath As String = ""

    Private _TextBoxList As Dictionary(Of String, CC_RichTextBox)
    ''' <summary>
    ''' Holds logs that arrived for a tab whose box does not exist yet. TextBoxShow replays a key's
    ''' list and removes it when that tab is opened, and from then on logs go straight to the box.
    ''' </summary>
    Private _PoolLog As Dictionary(Of String, List(Of JALMERIX.DOL.LogInfo))
    ''' <summary>
    ''' Makes sure the "All" tab is opened automatically only on the first Shown event, not each
    ''' time the hidden form is shown again.
    ''' </summary>
    Private _isFirstShow As Boolean = True
    ''' <summary>
    ''' Created together with the form, so AppendLog can register Tell partners before the user ever
    ''' opens it.
    ''' </summary>
    Private WithEvents _LogTellSelectForm As New LogTellSelectForm

    ''' <summary>
    ''' Used to send requests back to the owning thread. It must be set before the window selector
    ''' button is clicked.
    ''' </summary>
    Friend _ParentThread As FormHandleThread
#End Region

    ''' <summary>クリックしたURL</summary>
    Private _clickedURL As String = String.Empty

#Region " 右クリックメニュー関連 "
    ''' <summary>選択されたテキスト</summary>
    Private _selectedText As String = String.Empty

    ''' <summary>選択されたワード</summary>
    Private _selectedWord As String = String.Empty

    ''' <summary>選択行</summary>
    Private _selectedLine As String = String.Empty

    ''' <summary>選択行をbuddingしたところのLogInfo</summary>
    Private _selectedLogInfo As DOL.LogInfo = Nothing

    ''' <summary>選択されているテキストボックス</summary>
    Private _selectedTextbox As CC_RichTextBox = Nothing

    ''' <summary>エモーション情報</summary>
    Private _emotionHash As Hashtable
#End Region

#Region " Actions "
    ''' <summary>
    ''' Dispatches a named command from the owner. The key is matched case-insensitively because
    ''' both the key and each case literal are lowered. Unknown keys do nothing beyond the two log
    ''' calls. Log commands are meant to arrive as AppendLog_Begin, then one or more AppendLog, then
    ''' AppendLog_Commit, so each BeginUpdate on the boxes is matched by an EndUpdate.
    ''' </summary>
    Friend Sub SendMessage(ByVal key As String, ByVal value As Object)

        L3.Logger.Log(LogLevels.Method, "Start")

        ' For "AppendLog", value must be a List of LogInfo; DirectCast throws for any other type.
        Select Case key.ToLower
            Case "Show".ToLower
                If Me.Visible = False Then
                    Me.Show()
                End If
                Me.Focus()
                ' Switching TopMost off and then on raises the window to the top of the z-order
                ' even when it is not top-most. The saved flag is then restored, so the user's
                ' setting is unchanged.
                Dim toppest As Boolean = Me.TopMost
                Me.TopMost = False
                Me.TopMost = True
                Me.TopMost = toppest
            Case "BringToFront".ToLower
                If Me.Visible = False Then Return
                Dim toppest As Boolean = Me.TopMost
                Me.TopMost = False
                Me.TopMost = True
                Me.TopMost = toppest
            Case "MoveToScreen".ToLower
                If Me.Visible = False Then Return
                ' Reapplies the keeper's position for the form. It is skipped while the form is
                ' hidden.
                Me._formInfoKeeper.SetPosition()
            Case "AppendLog_Begin".ToLower
                Me.AppendLog_Begin()
            Case "AppendLog".ToLower
                Me.AppendLog(DirectCast(value, List(Of JALMERIX.DOL.LogInfo)))
            Case "AppendLog_Commit".ToLower
                Me.AppendLog_Commit()
            ' "Close" only hides the window, because FormClosing cancels the close. "Dispose" goes
            ' through FormClose and really closes it.
            Case "Close".ToLower
                Me.Close()
            Case "Dispose".ToLower
                Me.FormClose()
        End Select

        L3.Logger.Log(LogLevels.Method, "End")

    End Sub

    ''' <summary>
    ''' The flag must be set before Close so that FormClosing lets the close proceed and also
    ''' force-closes the Tell selection form.
    ''' </summary>
    Friend Sub FormClose()
        Me._formCloseFlag = True
        Me.Close()
    End Sub

#End Region

#Region " フォームイベント "
    Private Sub LogWindowForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Any activation of this window stops the sound played by the global sound controller.
        GlobalVar.SoundControler.SoundStop()
    End Sub

#Region " フォームロード系 "
    Private Sub LogWindowForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Builds the emotion submenu and its lookup table once, when the form loads.
        Me.ContextMenuString_Initialize()
    End Sub

    Private Sub LogWindowForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown

        ' On the first showing, opens the "All" tab by reusing the button click handler, which
        ' reads the tab key from the button's Tag.
        If Me._isFirstShow Then
            'すべてタブ
            Me.CC_LogButton_Click(Me.CC_AllLogButton, Nothing)
            Me._isFirstShow = False
        End If
    End Sub
#End Region

#Region " フォームクローズ系 "
    Private Sub LogWindowForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing

        ' A Windows shutdown must not be cancelled, so it is treated like an explicit FormClose.
        If e.CloseReason = CloseReason.WindowsShutDown Then Me._formCloseFlag = True

        ' Ordinary closes, from the close button or the "Close" command, hide the form and cancel.
        ' Tabs and pooled logs stay in memory, and AppendLog keeps filling them while the form is
        ' hidden.
        If Me._formCloseFlag = False Then
            Me.Visible = False
            e.Cancel = True
            Return
        End If

        ' The Tell selection form is closed only on a real close.
        Me._LogTellSelectForm.ForceClose()

    End Sub
#End Region

#Region " フォームリサイズ系 "
    Private Sub LogWindowForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' The position is corrected only when the location-adjust toggle is on and the form is
        ' visible.
        If Not (Me.LocationAdjustToggleButton.Checked AndAlso Me.Visible) Then Return
        Me._formInfoKeeper.SetPosition()
    End Sub

#End Region

#End Region

#Region " 上部左のボタンたち "
    ''' <summary>
    ''' Only Normal and Maximized are toggled, so a minimized form is left alone. The tooltip names
    ''' what the next click will do.
    ''' </summary>
    Private Sub MaximizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaximizeButton.Click
        '--------------------------------------------------------
        '■ 最大化ボタンクリック
        '--------------------------------------------------------
        Select Case Me.WindowState
            Case FormWindowState.Maximized
                Me.WindowState = FormWindowState.Normal
                Me.ToolTip1.SetToolTip(Me.MaximizeButton, "最大化")
            Case FormWindowState.Normal
                Me.WindowState = FormWindowState.Maximized
                Me.ToolTip1.SetToolTip(Me.MaximizeButton, "元に戻す")
        End Select
    End Sub

    ''' <summary>
    ''' This goes through FormClosing, so it hides the form rather than closing it.
    ''' </summary>
    Private Sub CloseButton_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        '--------------------------------------------------------
        '■ 閉じるボタンクリック
        '--------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Swaps two panels that share one slot. Select Case True acts on the first visible panel, and
    ''' if neither is visible nothing changes.
    ''' </summary>
    Private Sub PageDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageDownButton.Click
        Select Case True
            Case Me.LogSelectPanel.Visible
                Me.LogSelectPanel.Visible = False
                Me.FormConfigPanel.Visible = True
            Case Me.FormConfigPanel.Visible
                Me.LogSelectPanel.Visible = True
                Me.FormConfigPanel.Visible = False
        End Select
    End Sub


    ''' <summary>
    ''' TextBoxShow keeps only the selected tab visible, so in practice only the current tab is
    ''' scrolled.
    ''' </summary>
    Private Sub ScrollToBottomButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrollToBottomButton.Click
        '--------------------------------------------------------------------
        ' ログ末尾にスクロールボタン
        '--------------------------------------------------------------------
        For Each textBox As CC_RichTextBox In Me._TextBoxList.Values
            If textBox.Visible Then
                textBox.ScrollToBottom()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The owning thread opens the selector form and receives this window's number.
    ''' </summary>
    Private Sub WindowSelectorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowSelectorButton.Click
        '--------------------------------------------------------------------
        ' ウィンドウ選択ボタン
        '--------------------------------------------------------------------
        Me._ParentThread.SendMessage("LogWindowSelectForm.Show", Me._windowNo)

    End Sub

    ''' <summary>
    ''' Shows the Tell partner list. The button is enabled once AppendLog has registered at least
    ''' one partner.
    ''' </summary>
    Private Sub LogTellLinkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogTellLinkButton.Click
        Me._LogTellSelectForm.Show()
    End Sub

    ''' <summary>
    ''' Turns the chosen partner name into the same "Tell:name" key that AppendLog uses for pools
    ''' and boxes.
    ''' </summary>
    Private Sub _LogTellSelectForm_LogWindowSelected(ByVal logKind As String) Handles _LogTellSelectForm.LogWindowSelected
        logKind = String.Format("Tell:{0}", logKind)
        Me.TextBoxShow(logKind)
    End Sub

    ''' <summary>
    ''' Shared by the fixed All, Call and Filter buttons and by every colour button made in
    ''' Add_LogChangeButton. The clicked label's Tag is used as the tab key, so it must equal the
    ''' key AppendLog files logs under; for colour buttons that key is the RGB string.
    ''' </summary>
    Private Sub CC_LogButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        CC_AllLogButton.Click, _
        CC_CallLogButton.Click, _
        CC_FilterLogButton.Click

        Dim logKind As String = CStr(CType(sender, CC_LinkLabel).Tag)
        Me.TextBoxShow(logKind)

    End Sub

#End Region

#Region " 下部右のボタンたち "
    ''' <summary>
    ''' Applies the toggle to TopMost and saves it. The constructor also calls this with e set to
    ''' Nothing.
    ''' </summary>
    Private Sub TopMostToggleButton_CheckedChanged(ByVal sender As CC_LinkLabel, ByVal e As EventArgs) Handles TopMostToggleButton.CheckedChanged

        If Me.TopMostToggleButton.Checked Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If

        Me._formInfoKeeper.PutSetting("TopMost", Me.TopMostToggleButton.Checked, True)

    End Sub

    ''' <summary>
    ''' Only persists the flag. ResizeEnd checks the toggle itself on every resize.
    ''' </summary>
    Private Sub LocationAdjustToggleButton_CheckedChanged(ByVal sender As CC_LinkLabel, ByVal e As EventArgs) Handles _
    LocationAdjustToggleButton.CheckedChanged

        Me._formInfoKeeper.PutSetting("LocationInDisplay", Me.LocationAdjustToggleButton.Checked, True)

    End Sub

    ''' <summary>
    ''' Turns the materializer on or off to match the toggle and saves the choice.
    ''' </summary>
    Private Sub GhostToggleButton_CheckedChanged(ByVal sender As CC_LinkLabel, ByVal e As EventArgs) Handles GhostToggleButton.CheckedChanged
        If Me.GhostToggleButton.Checked Then
            Me.GhostFormMaterializer.Enabled = True
        Else
            Me.GhostFormMaterializer.Enabled = False
        End If

        Me._formInfoKeeper.PutSetting("Ghost", Me.GhostToggleButton.Checked, True)

    End Sub

    ''' <summary>
    ''' Opens the border picker. The picker is recreated when it was never made or its handle no
    ''' longer exists, then preloaded with the button's current border colour and border set.
    ''' </summary>
    Private Sub GhostToggleButton_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GhostToggleButton.DoubleClick

        If Me._GhostBorderForm Is Nothing OrElse Not (Me._GhostBorderForm.IsHandleCreated) Then
            Me._GhostBorderForm = New GhostBorderForm
        End If
        Me._GhostBorderForm.SelectedBorderColor = Me.GhostToggleButton.BorderColor
        Me._GhostBorderForm.SelectedBorderSet = Me.GhostToggleButton.BorderSet

        Me._GhostBorderForm.Show()

    End Sub

    ''' <summary>
    ''' A right-button release opens the same border picker as a double-click.
    ''' </summary>
    Private Sub GhostToggleButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GhostToggleButton.MouseUp
        If e.Button = MouseButtons.Right Then
            GhostToggleButton_DoubleClick(Me.GhostToggleButton, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen border set on the button and in settings, then maps each border flag to
    ''' the matching pause side. For example, a set with the Top and Left bits gives the pause
    ''' switch Top Or Left, and an empty set gives None. Each bit is tested and translated
    ''' separately, so the two enums need not share numeric values.
    ''' </summary>
    Private Sub _GhostBorderForm_SelectedBorderChanged(ByVal borderSet As CC_GhostLinkLabel.eBorderSet) Handles _GhostBorderForm.SelectedBorderChanged
        Me.GhostToggleButton.BorderSet = borderSet
        Me.GhostToggleButton.Refresh()

        Me._formInfoKeeper.PutSetting("GhostBorder", CInt(borderSet), True)

        Dim pauseSwitch As JALMERIX.L3.GhostFormMaterializer.ePauseSwitch = JALMERIX.L3.GhostFormMaterializer.ePauseSwitch.None
        If ((CInt(borderSet) And CC_GhostLinkLabel.eBorderSet.Top) > 0) Then pauseSwitch = pauseSwitch Or JALMERIX.L3.GhostFormMaterializer.ePauseSwitch.Top
        If ((CInt(borderSet) And CC_GhostLinkLabel.eBorderSet.Left) > 0) Then pauseSwitch = pauseSwitch Or JALMERIX.L3.GhostFormMaterializer.ePauseSwitch.Left
        If ((CInt(borderSet) And CC_GhostLinkLabel.eBorderSet.Bottom) > 0) Then pauseSwitch = pauseSwitch Or JALMERIX.L3.GhostFormMaterializer.ePauseSwitch.Bottom
        If ((CInt(borderSet) And CC_GhostLinkLabel.eBorderSet.Right) > 0) Then pauseSwitch = pauseSwitch Or JALMERIX.L3.GhostFormMaterializer.ePauseSwitch.Right
        Me.GhostFormMaterializer.PauseSwitch = pauseSwitch

    End Sub

    ''' <summary>
    ''' Reuses the opacity picker, or recreates it if it was never made or its handle is gone. It is
    ''' seeded with the form's current Opacity as a percent; for example, 0.75 gives 75.
    ''' </summary>
    Private Sub OpacityButton_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpacityButton.Click
        If Me._OpacityForm Is Nothing OrElse Not (Me._OpacityForm.IsHandleCreated) Then
            Me._OpacityForm = New OpacityForm
        End If

        Me._OpacityForm.Value = CInt(Me.Opacity * 100)
        Me._OpacityForm.Show()
    End Sub

    ''' <summary>
    ''' value / 100 is floating division, so 65 becomes 0.65. Unlike the constructor path, this
    ''' handler does not clamp the value.
    ''' </summary>
    Private Sub _OpacityForm_ValueChanged(ByVal value As Integer) Handles _OpacityForm.ValueChanged
        Me.GhostFormMaterializer.FormOpacity = value / 100

        Me._formInfoKeeper.PutSetting("Opacity", value, True)

    End Sub


    ''' <summary>
    ''' Seeds the picker with the base box's colour. The picker instance is created once in the
    ''' constructor and reused.
    ''' </summary>
    Private Sub BGColorLinkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BGColorLinkButton.Click
        Me._BGColorForm.DefaultColor = Me.CC_RichTextBox_Base.BackColor
        Me._BGColorForm.Show()
    End Sub

    ''' <summary>
    ''' Recolours the hidden base box, which later tabs copy, and every existing tab box, then
    ''' persists the colour.
    ''' </summary>
    Private Sub _BGColorForm_ColorChanged(ByVal color As System.Drawing.Color) Handles _BGColorForm.ColorChanged

        '背景カチカチ
        Me.CC_RichTextBox_Base.BackColor = color
        For Each key As String In Me._TextBoxList.Keys
            Me._TextBoxList(key).BackColor = color
        Next

        Me._formInfoKeeper.PutSetting("BGColor_All", color, True)

    End Sub

    ''' <summary>
    ''' The change takes effect at once, because AppendLog reads this toggle for every line it
    ''' writes.
    ''' </summary>
    Private Sub SameLogIgnoreToggleButton_CheckedChanged(ByVal sender As CC_LinkLabel, ByVal e As EventArgs) Handles SameLogIgnoreToggleButton.CheckedChanged
        Me._formInfoKeeper.PutSetting("SameLogIgnore", Me.SameLogIgnoreToggleButton.Checked, True)
    End Sub

    ''' <summary>
    ''' Passes the saved log file path to the shell, which opens it with the program associated with
    ''' the file.
    ''' </summary>
    Private Sub OpenLogHTMLLinkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogHTMLLinkButton.Click
        Process.Start(_saveLogFilePath)
    End Sub

    ''' <summary>
    ''' Performs the same toggle as Ctrl+F in ProcessCmdKey.
    ''' </summary>
    Private Sub SearchWordLinkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchWordLinkButton.Click

        Me.UC_RichTextBoxSearchPanel1.VisibleToggle()

    End Sub

    ''' <summary>
    ''' CTRL+F は 探 と同じく検索バーの表示を切り替える
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Returning True marks the key as handled, so Ctrl+F does not reach the focused text box.
        If keyData = (Keys.Control Or Keys.F) Then
            Me.UC_RichTextBoxSearchPanel1.VisibleToggle()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region " RichTextBox操作 "
    ''' <summary>
    ''' Creates a hidden tab box that copies its display settings, menus and font from the base
    ''' template. Mouse and link handlers are attached by hand because the Handles clauses cover
    ''' only the base box. The box is registered under key and added to the base box's parent.
    ''' Dictionary.Add throws on a repeated key, so callers check _TextBoxList first.
    ''' </summary>
    Private Sub Add_RichTextBox(ByVal key As String)
        '--------------------------------------------------------------------
        ' 　stypeのために，CC_RichTextBoxを新規作成して追加
        '--------------------------------------------------------------------
        Dim textbox As New CC_RichTextBox()
        textbox.Visible = False
        textbox.AutoWordSelection = CC_RichTextBox_Base.AutoWordSelection
        textbox.BackColor = CC_RichTextBox_Base.BackColor
        textbox.BorderStyle = CC_RichTextBox_Base.BorderStyle
        textbox.ContextMenu = CC_RichTextBox_Base.ContextMenu
        textbox.Dock = CC_RichTextBox_Base.Dock
        ' Mono docks only visible controls, so the hidden new box starts at the base's size
        ' rather than its own small default, where every line would wrap.
        textbox.Size = CC_RichTextBox_Base.Size
        textbox.Font = CC_RichTextBox_Base.Font
        textbox.HideSelection = CC_RichTextBox_Base.HideSelection
        textbox.ReadOnly = CC_RichTextBox_Base.ReadOnly
        textbox.SelectionFontStyle = CC_RichTextBox_Base.SelectionFontStyle
        textbox.ContextMenuStrip = CC_RichTextBox_Base.ContextMenuStrip

        ' This routes every tab's right-clicks into LogTextBox_MouseDown, which prepares the
        ' context menu data.
        AddHandler textbox.MouseDown, AddressOf LogTextBox_MouseDown

        AddHandler textbox.LinkClicked, AddressOf CC_RichTextBox_Base_LinkClicked
        AddHandler textbox.LinkDoubleClicked, AddressOf CC_RichTextBox_Base_LinkDoubleClicked

        '貯める
        Me._TextBoxList.Add(key, textbox)

        '追加
        Me.CC_RichTextBox_Base.Parent.Controls.Add(textbox)
    End Sub

    ''' <summary>
    ''' Adds a ■ button drawn in the given colour and tagged with the RGB string as its tab key. Its
    ''' tooltip lists the colour's configured aliases followed by the code. Strings that are not
    ''' valid RGB get no button, although AppendLog still pools their logs.
    ''' </summary>
    Private Sub Add_LogChangeButton(ByVal rgb As String)

        If JALMERIX.L3.Util.Colors.IsRGB(rgb) = False Then Exit Sub
        Dim colorlist As List(Of String) = GlobalVar.ConfigInfo.Colors.GetColorAliasByRGB(rgb)

        ' For example, aliases A and B give the tooltip "A / B [rgb]".
        Dim tooltip As String = String.Join(" / ", colorlist.ToArray) & String.Format(" [{0}]", rgb)

        Dim separatorIndex As Integer
        Dim labelClone As CC_LinkLabel = Me.GetLabelTemplate()

        Me.ToolTip1.SetToolTip(labelClone, tooltip)
        labelClone.ForeColor = JALMERIX.L3.Util.Colors.RGBtoColor(rgb, True)
        labelClone.ForeColor_Hover = JALMERIX.L3.Util.Colors.RGBtoColor(rgb, True)
        labelClone.Text = "■"
        labelClone.Tag = rgb
        AddHandler labelClone.Click, AddressOf CC_LogButton_Click


        separatorIndex = Me.LogSelectPanel.Controls.IndexOf(Me.LogColorSeparator)
        Me.LogSelectPanel.Controls.Add(labelClone)
        ' Inserting at the separator's old index places the new button just before the separator
        ' and after earlier colour buttons, so buttons appear in the order their colours were
        ' first seen.
        Me.LogSelectPanel.Controls.SetChildIndex(labelClone, separatorIndex)
    End Sub

    ''' <summary>
    ''' Builds a fresh label styled like the All button, but with a regular-weight font. The caller
    ''' sets its colour, text and tag.
    ''' </summary>
    Private Function GetLabelTemplate() As CC_LinkLabel
        '色分けタイトル
        Dim labelClone As New CC_LinkLabel()
        labelClone.AutoSize = True
        labelClone.ButtonType = CC_LinkLabel.eButtonType.Button
        labelClone.BackColor = Me.CC_AllLogButton.BackColor
        labelClone.BackColor_Hover = Me.CC_AllLogButton.BackColor_Hover
        labelClone.Font = New System.Drawing.Font(Me.CC_AllLogButton.Font, System.Drawing.FontStyle.Regular)
        labelClone.Margin = New Padding(0, 1, 0, 0)

        Return labelClone
    End Function

#End Region

#Region "文字ログ追加"
    ''' <summary>
    ''' Suspends drawing on every existing tab box. AppendLog_Commit resumes them with EndUpdate.
    ''' </summary>
    Private Sub AppendLog_Begin()
        For Each textBox As CC_RichTextBox In Me._TextBoxList.Values
            textBox.BeginUpdate()
        Next
    End Sub

    ''' <summary>
    ''' Routes each incoming log. Filtered logs go only to the Filter tab. Other logs go to All, to
    ''' Call when called, to their colour tab, and to a Tell tab for sent or received tells and for
    ''' failed-tell notices. For each destination, the log is written at once if the tab's box
    ''' exists; otherwise it is added to that key's pool for TextBoxShow to replay.
    ''' </summary>
    Private Sub AppendLog(ByVal logInfoList As List(Of JALMERIX.DOL.LogInfo))
        '-----------------------------------------------------------------------------------------------------
        ' 受信したログシートを書く
        '-----------------------------------------------------------------------------------------------------
        Dim logInfo As DOL.LogInfo
        For Each logInfo In logInfoList
            '-----------------------------------------------------------------------------------------------------
            ' フィルタ処理されたログはフィルタタブかフィルタタブプールへ
            '-----------------------------------------------------------------------------------------------------
            If logInfo.IsFilterd = True Then
                If Me._TextBoxList.ContainsKey("Filter") Then
                    Me.AppendLog("Filter", logInfo)
                Else
                    If Me._PoolLog.ContainsKey("Filter") = False Then
                        Me._PoolLog.Add("Filter", New List(Of DOL.LogInfo))
                    End If
                    Me._PoolLog.Item("Filter").Add(logInfo)
                End If
                Continue For
            End If

            '-----------------------------------------------------------------------------------------------------
            ' フィルタ処理なしに各タブとタブプールへ
            '-----------------------------------------------------------------------------------------------------
            '【すべて】
            If Me._TextBoxList.ContainsKey("All") Then
                Me.AppendLog("All", logInfo)
            Else
                If Me._PoolLog.ContainsKey("All") = False Then
                    Me._PoolLog.Add("All", New List(Of DOL.LogInfo))
                End If
                Me._PoolLog.Item("All").Add(logInfo)
            End If

            '【呼出】
            If logInfo.IsCalled Then
                If Me._TextBoxList.ContainsKey("Call") Then
                    Me.AppendLog("Call", logInfo)
                Else
                    If Me._PoolLog.ContainsKey("Call") = False Then
                        Me._PoolLog.Add("Call", New List(Of DOL.LogInfo))
                    End If
                    Me._PoolLog.Item("Call").Add(logInfo)
                End If
            End If
            '-----------------------------------------------------------------------------------------------------
            ' 色分けログはチェック済みならそのタブへ，未チェックならタブをつくなと伝えかつタブプールへ
            '-----------------------------------------------------------------------------------------------------
            If Me._TextBoxList.ContainsKey(logInfo.RGB) Then
                Me.AppendLog(logInfo.RGB, logInfo)
            Else
                If Me._PoolLog.ContainsKey(logInfo.RGB) = False Then
                    Me._PoolLog.Add(logInfo.RGB, New List(Of DOL.LogInfo))
                    Me.Add_LogChangeButton(logInfo.RGB)
                End If
                Me._PoolLog.Item(logInfo.RGB).Add(logInfo)
            End If

            '------------------------------------------------------------------------------------------------------
            ' Tellログはアクティブでかつ選択相手なら表示より先に設定
            '------------------------------------------------------------------------------------------------------
            If (logInfo.Type = DOL.LogInfo.eLogType.TellRecv) OrElse (logInfo.Type = DOL.LogInfo.eLogType.TellSend) Then
                Dim tell_senderName As String = logInfo.Talker
                Dim key As String = String.Format("Tell:{0}", tell_senderName)

                If Me._TextBoxList.ContainsKey(key) Then
                    Me.AppendLog(key, logInfo)
                Else
                    If Me._PoolLog.ContainsKey(key) = False Then
                        Me._PoolLog.Add(key, New List(Of DOL.LogInfo))
                        Me._LogTellSelectForm.AddTellTarget(tell_senderName)
                        Me.LogTellLinkButton.Enabled = True
                    End If
                    Me._PoolLog.Item(key).Add(logInfo)

                End If

            End If
            '------------------------------------------------------------------------------------------------------

            '------------------------------------------------------------------------------------------------------
            ' Log行かつ，Tell先メッセージ だったら___センターメニュー選択に追加
            '------------------------------------------------------------------------------------------------------
            If (logInfo.Type = DOL.LogInfo.eLogType.Log) Then
                Dim tell_senderName As String = String.Empty

                ' tell_senderName is filled through the ByRef parameter only when the match
                ' succeeds.
                If Me.IsTellFailedLog(logInfo.Message, tell_senderName) Then
                    Dim key As String = String.Format("Tell:{0}", tell_senderName)

                    If Me._TextBoxList.ContainsKey(key) Then
                        Me.AppendLog(key, logInfo)
                    Else
                        If Me._PoolLog.ContainsKey(key) = False Then
                            Me._PoolLog.Add(key, New List(Of DOL.LogInfo))
                            Me._LogTellSelectForm.AddTellTarget(tell_senderName)
                            Me.LogTellLinkButton.Enabled = True
                        End If
                        Me._PoolLog.Item(key).Add(logInfo)
                    End If

                End If

            End If
            '------------------------------------------------------------------------------------------------------

        Next

    End Sub

    ''' <summary>
    ''' Writes one log into the box for key as hanging text. Colour, left part and message are
    ''' passed separately, and bold comes from the log's call action when it has one. It is used
    ''' both for live logs and for replaying pools, so the duplicate rule applies in both cases. The
    ''' key must already exist in _TextBoxList.
    ''' </summary>
    Private Sub AppendLog(ByVal key As String, ByVal loginfo As JALMERIX.DOL.LogInfo)
        '-----------------------------------------------------------------------------------------------------
        ' 同じログを2度連続しては書かないように制御を加えた (直前のログはタブごと)
        ' LogInfoを渡されることで、ハンギングテキストを有効にした
        '-----------------------------------------------------------------------------------------------------
        Dim lineText As String = loginfo.LineText
        Dim rgb As String = loginfo.RGB
        Dim leftPart As String = loginfo.LeftPart
        Dim rtbRightPart As String = loginfo.Message

        Dim prevLogSourceLine As String = Nothing
        Me._prevLogSourceLine.TryGetValue(key, prevLogSourceLine)
        ' Example with the toggle on: two consecutive logs with colour c and text "hi" both give
        ' the signature "c:hi", so the second is dropped. The same line sent to a different tab is
        ' compared only with that tab's own previous entry.
        If Me.SameLogIgnoreToggleButton.Checked AndAlso prevLogSourceLine = rgb & ":" & lineText Then Return

        ' The signature is recorded even while the toggle is off. Switching the toggle on
        ' therefore compares against the line that was really written last.
        Me._prevLogSourceLine(key) = rgb & ":" & lineText

        Dim isBold As Boolean = False
        If loginfo.CallAction IsNot Nothing Then isBold = loginfo.CallAction.LogIsBold

        Me._TextBoxList(key).AppendHangingText(rgb, leftPart, rtbRightPart, isBold)

    End Sub

    ''' <summary>
    ''' Ends the update that AppendLog_Begin started, on every box.
    ''' </summary>
    Private Sub AppendLog_Commit()
        For Each textBox As CC_RichTextBox In Me._TextBoxList.Values
            textBox.EndUpdate()
        Next
    End Sub

    ''' <summary>
    ''' Opens a tab. On the first request for a key, it creates the box and replays any pooled logs
    ''' inside one update and a layout suspension, then discards the pool. It then shows that box,
    ''' hides all others, scrolls a new box to its end, and points the search panel at it.
    ''' </summary>
    Private Sub TextBoxShow(ByVal logKind As String)
        '-----------------------------------------------------------------------------------------------------
        ' 選択されたTextBoxと選択されていないTextBoxの制御
        '-----------------------------------------------------------------------------------------------------
        Dim firstVisible As Boolean = False
        ' firstVisible marks a newly created box, so it is scrolled to the latest line only once.
        ' Later switches keep the user's scroll position.
        If Me._TextBoxList.ContainsKey(logKind) = False Then
            firstVisible = True

            '1. RichTextBoxの追加 (textBox初期設定
            Me.Add_RichTextBox(logKind)

            If Me._PoolLog.ContainsKey(logKind) Then
                '２. RichTextBoxの描写制御(Leftプロパティ)
                Util.SuspendLayout(Me._TextBoxList(logKind).Handle)

                '3.　選ばれたタブであれば先にログを書き込んでおく
                Me.AppendLog_Begin()
                For Each loginfo As JALMERIX.DOL.LogInfo In Me._PoolLog(logKind)
                    Me.AppendLog(logKind, loginfo)
                Next
                Me._TextBoxList(logKind).AppendText("")

                Me.AppendLog_Commit()

                ' After the pool entry is removed, later logs for this key go straight to the box,
                ' because AppendLog checks _TextBoxList before the pool.
                Me._PoolLog.Remove(logKind)

                '4. 解除
                Util.ResumeLayout(Me._TextBoxList(logKind).Handle)

            End If
        End If

        '5.　選択されたTextBoxを表示
        Me._TextBoxList(logKind).Visible = True
        ' BringToFront raises the chosen box above the sibling boxes that share the same parent
        ' area.
        Me._TextBoxList(logKind).BringToFront()

        '6.　選択されていないTextBoxを非表示
        For Each key As String In Me._TextBoxList.Keys
            If logKind = key Then Continue For

            Me._TextBoxList(key).Visible = False
        Next

        If firstVisible Then
            Me._TextBoxList(logKind).Scroll(0)
            Me._TextBoxList(logKind).ScrollToBottom()
        End If

        ' The search panel always searches the tab currently shown and is raised above it.
        Me.UC_RichTextBoxSearchPanel1.RichTextBox = Me._TextBoxList(logKind)
        Me.UC_RichTextBoxSearchPanel1.BringToFront()

    End Sub

    ''' <summary>
    ''' Matches a line that consists only of a name followed by the fixed failed-tell suffix, and
    ''' returns the name through talker. On no match, talker is left unchanged and False is
    ''' returned. Because the pattern is anchored at both ends, everything before the suffix becomes
    ''' the name. The Static regex is built and compiled once and then reused on every call.
    ''' </summary>
    Private Shared Function IsTellFailedLog(ByVal logLine As String, ByRef talker As String) As Boolean

        Static reg As New Regex("^(.+)に対するチャットは届きませんでした$", RegexOptions.Compiled)

        Dim m As Match = reg.Match(logLine)

        If m.Success Then
            talker = m.Groups(1).Value
            Return True
        End If
        Return False

    End Function
#End Region

#Region " RichTextBoxイベント "
    ''' <summary>
    ''' Stores the clicked link text for the open and copy menu items, then shows the link menu at
    ''' the mouse position. Add_RichTextBox also attaches this handler to every tab box.
    ''' </summary>
    Private Sub CC_RichTextBox_Base_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles CC_RichTextBox_Base.LinkClicked
        _clickedURL = e.LinkText

        LinkClickContextMenuStrip.Show(Control.MousePosition)

    End Sub
    ''' <summary>
    ''' Double-clicks on links have no effect.
    ''' </summary>
    Private Sub CC_RichTextBox_Base_LinkDoubleClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles CC_RichTextBox_Base.LinkDoubleClicked

    End Sub

    ''' <summary>
    ''' Opens the stored link only when it resolves to an http or https address.
    ''' </summary>
    Private Sub URLOpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles URLOpenToolStripMenuItem.Click
        Dim target As Uri = Nothing
        If Not TryGetWebUri(_clickedURL, target) Then Return
        Process.Start(target.AbsoluteUri)
    End Sub

    Private Shared Function TryGetWebUri(ByVal text As String, ByRef result As Uri) As Boolean
        result = Nothing
        If String.IsNullOrEmpty(text) Then Return False
        If Not Uri.TryCreate(text, UriKind.Absolute, result) AndAlso text.StartsWith("www.", StringComparison.OrdinalIgnoreCase) Then
            Uri.TryCreate("http://" & text, UriKind.Absolute, result)
        End If
        Return result IsNot Nothing AndAlso (result.Scheme = Uri.UriSchemeHttp OrElse result.Scheme = Uri.UriSchemeHttps)
    End Function

    ''' <summary>
    ''' A clipboard failure is discarded, so a failed copy simply does nothing.
    ''' </summary>
    Private Sub URLCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles URLCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(_clickedURL)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " 右クリックメニュー "

#Region " イベント "
    ''' <summary>
    ''' Removes the image margin from the two submenus and fills the emotion submenu. Each
    ''' "command,alias" entry is split at the comma, stored as alias to command in _emotionHash, and
    ''' shown as a menu item labelled with the alias. EmotionCopyToolStripMenuItem_Click handles
    ''' each item's click. Hashtable.Add throws on a repeated key, so aliases must be unique and
    ''' this may run only once; it is called from Load.
    ''' </summary>
    Private Sub ContextMenuString_Initialize()
        CType(Me.EmotionCopyToolStripMenuItem.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
        CType(Me.SearchToolStripMenuItem.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
        '------------------------------------------------------------------------------------------------------
        ' エモーション情報を_emotionHashに格納する
        '------------------------------------------------------------------------------------------------------
        Me._emotionHash = New Hashtable

        'MK用全エモーション
        Dim emotionList As ArrayList = New ArrayList
        emotionList.Add("/laugh,笑う")
        emotionList.Add("/joy,喜ぶ")
        emotionList.Add("/angry,怒る")
        emotionList.Add("/cry,泣く")
        emotionList.Add("/depress,うなだれる")
        emotionList.Add("/nod,うなずく")
        emotionList.Add("/deny,否定する")
        emotionList.Add("/shrug,呆れる")
        emotionList.Add("/surprised,驚く")
        emotionList.Add("/shy,照れる")
        emotionList.Add("/think,考える")
        emotionList.Add("/wave,手を振る")
        emotionList.Add("/point,指さす")
        emotionList.Add("/clap,拍手する")
        emotionList.Add("/bow,お辞儀する")
        emotionList.Add("/salute,敬礼する")
        emotionList.Add("/guts,ガッツポーズをする")
        emotionList.Add("/toast,乾杯をする")
        emotionList.Add("/cheer,応援する")
        emotionList.Add("/dance,踊る")
        emotionList.Add("/appeal,アピールする")
        emotionList.Add("/look_away,目をそらす")
        emotionList.Add("/acrobat,アクロバット")

        Dim command As String, aliasText As String
        For Each line As String In emotionList
            Dim array() As String = line.Split(CChar(","))
            ' Each entry has exactly one comma, so index 0 is the command and index 1 is the
            ' alias.
            command = array(0) : aliasText = array(1)
            Me._emotionHash.Add(aliasText, command)

            Dim tsmi As New System.Windows.Forms.ToolStripMenuItem(aliasText)
            AddHandler tsmi.Click, AddressOf Me.EmotionCopyToolStripMenuItem_Click
            Me.EmotionCopyToolStripMenuItem.DropDownItems.Add(tsmi)
        Next
    End Sub


    ''' <summary>
    ''' Acts only for the right button. It resets all selection state, then captures from the
    ''' clicked box the selected text, a selected word if the selection is one line, the whole line
    ''' at the caret, and the LogInfo parsed from that line. Each menu item is enabled only when its
    ''' data is present. An exception stops the work and leaves whatever state was set so far.
    ''' </summary>
    Private Sub LogTextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CC_RichTextBox_Base.MouseDown
        '-----------------------------------------------------------------------------------------------------
        ' 右クリックイベントは，カーソルの選択の後で行われる．
        ' マウスが押されたときのカーソルの位置と，必要なデータを取得して置く．
        ' 右クリックメニューが開くのはマウスアップ時です
        '-----------------------------------------------------------------------------------------------------

        '■スピードを要する部分なのでログ以外使わない

        Dim textBox As CC_RichTextBox = Nothing
        Dim cp As Integer = -1
        Dim temp As Integer = -1

        Try
            If e.Button = MouseButtons.Right Then

                '--------------------------------------------------------------------------
                '   　保持オブジェクトの用意
                '--------------------------------------------------------------------------
                Me._selectedText = String.Empty
                Me._selectedWord = String.Empty
                Me._selectedLine = String.Empty
                ' A fresh LogInfo with empty strings means the Length checks below never see
                ' Nothing when no line is found.
                Me._selectedLogInfo = New DOL.LogInfo

                Me._selectedLogInfo.Message = ""
                Me._selectedLogInfo.Talker = ""
                Me._selectedLogInfo.RGB = ""
                Me._selectedLogInfo.Type = CType(-1, DOL.LogInfo.eLogType)

                Me._selectedTextbox = Nothing


                '--------------------------------------------------------------------------
                '   　コンテキストメニューの選択項目を消しておく
                '--------------------------------------------------------------------------
                Me.RangeCopyToolStripMenuItem.Enabled = False
                Me.LineCopyToolStripMenuItem.Enabled = False
                Me.TellCopyToolStripMenuItem.Enabled = False
                Me.EmotionCopyToolStripMenuItem.Enabled = False
                Me.NameCopyToolStripMenuItem.Enabled = False
                Me.MessageCopyToolStripMenuItem.Enabled = False
                Me.RGBCopyToolStripMenuItem.Enabled = False
                Me.SearchToolStripMenuItem.Enabled = False
                ' Jump is enabled on every right-click, whatever the selection.
                Me.JumpToolStripMenuItem.Enabled = True


                '--------------------------------------------------------------------------
                '   　選択された文字列
                '--------------------------------------------------------------------------
                textBox = DirectCast(sender, CC_RichTextBox)
                Me._selectedTextbox = textBox

                '_SelectedText -----------------------------------------------------------
                Me._selectedText = textBox.SelectedText
                ' A selection spanning several lines yields no word. Tell, emotion and search then
                ' depend on a talker parsed from the line.
                If Me._selectedText.Trim.IndexOf(vbLf) < 0 Then
                    '_SelectedWord -----------------------------------------------------------
                    Me._selectedWord = Me._selectedText.Trim
                End If
                '--------------------------------------------------------------------------
                '   　マウスがクリックされた位置の行を取得
                '--------------------------------------------------------------------------
                temp = -1
                ' The line is located only when the selection, ignoring trailing line feeds, is
                ' empty or lies within one line. A multi-line selection leaves temp at -1, so no
                ' line or LogInfo is derived.
                If textBox.SelectedText.TrimEnd(ControlChars.Lf) <> "" Then
                    If textBox.SelectedText.TrimEnd(ControlChars.Lf).IndexOf(vbLf) < 0 Then
                        temp = textBox.SelectionStart
                    End If
                Else
                    temp = textBox.SelectionStart
                End If

                If temp >= 0 Then


                    Dim searchStart As Integer = -1
                    Dim searchEnd As Integer = -1
                    ' Example: for text "ab", LF, "cd" with SelectionStart 4, LastIndexOf(LF, 3)
                    ' is 2, so searchStart is 3. IndexOf(LF, 4) is -1, so searchEnd is the length,
                    ' 5. Substring(3, 2) then gives "cd".
                    If temp = 0 Then
                        searchStart = 0
                    Else
                        ' Searching back from temp - 1 finds the line feed before the caret, so a
                        ' caret placed right after a line feed starts the new line.
                        cp = textBox.Text.LastIndexOf(vbLf, temp - 1)
                        If cp = -1 Then
                            searchStart = 0
                        Else
                            searchStart = cp + 1
                        End If
                    End If

                    searchEnd = textBox.Text.IndexOf(vbLf, temp)
                    If searchEnd = -1 Then searchEnd = textBox.TextLength

                    Me._selectedLine = textBox.Text.Substring(searchStart, searchEnd - searchStart).Trim(ControlChars.Lf)

                End If

                '-----------------------------------------------------------------------------------------------------
                ' _selectedLogInfoの用意
                '-----------------------------------------------------------------------------------------------------
                If temp >= 0 Then
                    ' The line is parsed together with the selection colour at the caret, which
                    ' serves as the line's colour.
                    Me._selectedLogInfo = DOL.LogInfo.LogSplitForContextMenu(Me._selectedLine, textBox.SelectionColor)
                End If

                '-----------------------------------------------------------------------------------------------------
                ' コンテキストメニューのアナウンス
                '-----------------------------------------------------------------------------------------------------
                Me.RangeCopyToolStripMenuItem.Enabled = Me._selectedText.Length > 0
                Me.LineCopyToolStripMenuItem.Enabled = Me._selectedLine.Length > 0
                ' Or evaluates both sides. Either a talker parsed from the line or a one-line
                ' selected word is enough for the tell and emotion commands.
                Me.TellCopyToolStripMenuItem.Enabled = Me._selectedLogInfo.Talker.Length > 0 Or Me._selectedWord.Length > 0
                Me.EmotionCopyToolStripMenuItem.Enabled = Me._selectedLogInfo.Talker.Length > 0 Or Me._selectedWord.Length > 0
                For Each sm As System.Windows.Forms.ToolStripMenuItem In Me.EmotionCopyToolStripMenuItem.DropDownItems
                    sm.Enabled = Me.EmotionCopyToolStripMenuItem.Enabled
                Next
                Me.NameCopyToolStripMenuItem.Enabled = Me._selectedLogInfo.Talker.Length > 0
                Me.MessageCopyToolStripMenuItem.Enabled = Me._selectedLogInfo.Message.Length > 0
                Me.RGBCopyToolStripMenuItem.Enabled = Me._selectedLogInfo.RGB.Length > 0
                Me.SearchToolStripMenuItem.Enabled = Me._selectedWord.Length > 0
                For Each sm As System.Windows.Forms.ToolStripMenuItem In Me.SearchToolStripMenuItem.DropDownItems
                    sm.Enabled = Me.SearchToolStripMenuItem.Enabled
                Next


            End If

        Catch ex As Exception
            temp = 0
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clipboard.SetText throws on an empty string or a busy clipboard; the Try discards the error.
    ''' </summary>
    Private Sub RangeCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RangeCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(Me._selectedText)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the whole line found by the last right-click.
    ''' </summary>
    Private Sub LineCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(Me._selectedLine)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the talker parsed from that line.
    ''' </summary>
    Private Sub NameCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(Me._selectedLogInfo.Talker)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds "/tell name " with a trailing space. It prefers the parsed talker and falls back to
    ''' the selected word; for example, talker X gives "/tell X ".
    ''' </summary>
    Private Sub TellCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TellCopyToolStripMenuItem.Click
        Try
            Dim tellCommand As String = "/tell "

            If Me._selectedLogInfo.Talker.Length > 0 Then
                tellCommand = tellCommand & Me._selectedLogInfo.Talker & " "
            Else
                tellCommand = tellCommand & Me._selectedWord & " "
            End If

            System.Windows.Forms.Clipboard.SetText(tellCommand)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The shared click handler for every generated emotion item. It looks up the command by the
    ''' item's text and prepends "/ " when the command lacks a leading slash. The target is then
    ''' appended the same way as for tell; for example, "/laugh" with talker X gives "/laugh X ".
    ''' </summary>
    Private Sub EmotionCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim aliasName As String = DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Text
            If Me._emotionHash.ContainsKey(aliasName) Then

                Dim command As String = ""
                Dim commandsource As String = CStr(Me._emotionHash(aliasName))

                ' Substring(0, 1) throws for an empty command, and the Try discards that. Every
                ' shown command starts with "/".
                If commandsource.Substring(0, 1) <> "/" Then
                    commandsource = "/ " & commandsource
                End If

                command = commandsource & " "

                If Me._selectedLogInfo.Talker.Length > 0 Then
                    command = command & Me._selectedLogInfo.Talker & " "
                Else
                    command = command & Me._selectedWord & " "
                End If

                System.Windows.Forms.Clipboard.SetText(command)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the message part parsed from the right-clicked line.
    ''' </summary>
    Private Sub MessageCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MessageCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(Me._selectedLogInfo.Message)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the colour code parsed from the right-clicked line.
    ''' </summary>
    Private Sub RGBCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RGBCopyToolStripMenuItem.Click
        Try
            System.Windows.Forms.Clipboard.SetText(Me._selectedLogInfo.RGB)

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " 検索メニュー "
    ''' <summary>
    ''' Each search item fills its own HTML template resource with the selected word and opens the
    ''' result.
    ''' </summary>
    Private Sub Search_WikiWordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_WikiWordToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.まとめwiki単語検索, Me._selectedWord)
    End Sub

    Private Sub Search_QuestDBDiscoveryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_QuestDBDiscoveryToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.まとめwikiクエストDB_発見物, Me._selectedWord)
    End Sub

    Private Sub Search_QuestDBQuestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_QuestDBQuestToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.まとめwikiクエストDB_クエスト名, Me._selectedWord)
    End Sub

    Private Sub Search_GvoDbAll_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_GvoDbAll_ToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.右クリ検索_大航海時代DB_全て検索, Me._selectedWord)
    End Sub

    Private Sub Search_GvoDbQuest_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_GvoDbQuest_ToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.右クリ検索_大航海時代DB_クエスト検索, Me._selectedWord)
    End Sub

    Private Sub Daibouken_Discovery_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_DaiboukenDiscovery_ToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.大冒険_発見物名検索, Me._selectedWord)
    End Sub

    Private Sub Daibouken_Quest_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_DaiboukenQuest_ToolStripMenuItem.Click
        Me.SearchMenu_OpenResourceHTML(My.Resources.大冒険_クエスト名検索, Me._selectedWord)
    End Sub

    ''' <summary>
    ''' Replaces "{1}" in the resource with the HTML-encoded value, writes the result to a temporary
    ''' HTML file and opens it through the shell. The file name is the MD5 hash of the current
    ''' millisecond text plus the HTML. Repeated searches therefore usually get new files, while the
    ''' same millisecond and word overwrite the old one, since append is False. Any error is shown
    ''' in a message box.
    ''' </summary>
    Private Sub SearchMenu_OpenResourceHTML(ByVal resource As String, ByVal replaceValue As String)

        Dim sw As StreamWriter = Nothing
        Try
            If Directory.Exists(Define.Path.TmpDir) = False Then
                Directory.CreateDirectory(Define.Path.TmpDir)
            End If

            Dim html As String = resource
            ' Encoding keeps characters such as < and & in the word from changing the page's
            ' markup.
            html = html.Replace("{1}", Net.WebUtility.HtmlEncode(replaceValue))
            Dim num As Integer = DateTime.Now.Millisecond
            Dim wrtName As String = L3.MD5Converter.GetStringMD5Hash(num.ToString & html) & ".html"
            Dim wrtFilePath As String = IO.Path.Combine(Define.Path.TmpDir, wrtName)
            ' The file is written in EUC-JP rather than StreamWriter's default UTF-8.
            sw = New StreamWriter(wrtFilePath, False, System.Text.Encoding.GetEncoding("EUC-JP"))
            sw.Write(html)
            sw.Close()
            sw.Dispose()
            ' Setting sw to Nothing after closing it tells the Finally block that nothing is left
            ' to release. If an exception happens earlier, the Finally block closes the writer.
            sw = Nothing

            Process.Start(wrtFilePath)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If sw IsNot Nothing Then
                sw.Close()
                sw.Dispose()
                sw = Nothing
            End If
        End Try

    End Sub
#End Region

#Region " ジャンプメニュー "
    ''' <summary>
    ''' Scrolls the last right-clicked box to its caret. If no box has been right-clicked yet, the
    ''' resulting null reference is discarded.
    ''' </summary>
    Private Sub JumpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JumpToolStripMenuItem.Click
        '右クリックメニュー・カーソル位置にジャンプ

        Try
            Me._selectedTextbox.ScrollToCaret()

        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region

End Class
