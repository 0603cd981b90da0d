''' <summary>
''' A settings dialog that edits the shared Main.ConfigInfo object. It covers log filter and call
''' lists, a filter option, the four ghost cancel switches, the background colour, and two
''' sub-controls that save to their own ini sections. Initialize copies ConfigInfo into the
''' controls, and Apply copies them back and saves, but only after the ghost control's input check
''' passes. OK runs Apply and then Initialize, and Cancel runs only Initialize, so unapplied edits
''' are thrown away. Closing with the window button only hides the form, so the same instance can be
''' shown again through SetVisible or EditFilter.
''' </summary>
Public Class SettingDialog
    ''' <summary>
    ''' Has the same signature as EditFilter, so a caller can hold or invoke that method through
    ''' this type.
    ''' </summary>
    Friend Delegate Sub EditFilter_Delegate(ByVal logInfo As DOL.logAnalyzer.LogInfo, ByVal editFilterMode As eEditFilterMode)
    ''' <summary>
    ''' Has the same signature as SetVisible.
    ''' </summary>
    Public Delegate Sub SetVisible_Delegate(ByVal visible As Boolean)

    ''' <summary>
    ''' Picks two things for EditFilter: the pane (filter or call) and the list the entry is preset
    ''' for (target or except).
    ''' </summary>
    Friend Enum eEditFilterMode
        FilterTarget = 0
        FilterExcept = 1
        CallTarget = 2
        CallExcept = 3
    End Enum

    ' 直前の適用がゴーストの入力チェックで中止されたか
    Private _applyCanceled As Boolean = False

    ''' <summary>
    ''' Shows or hides the dialog and pulls it in front of other windows without leaving it always
    ''' on top.
    ''' </summary>
    Public Sub SetVisible(ByVal visible As Boolean)
        Me.Visible = visible
        ' Setting TopMost to False first makes the next assignment a real change to True, which
        ' raises the window. The final False stops it from staying above other windows.
        Me.TopMost = False
        Me.TopMost = True
        Me.TopMost = False
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Switches to the matching tab, lets that pane's control preset an entry from logInfo in
    ''' add-target or add-except mode, then shows the dialog. A mode value outside the four cases
    ''' changes no tab and presets nothing, but the dialog is still shown.
    ''' </summary>
    Friend Sub EditFilter(ByVal logInfo As DOL.logAnalyzer.LogInfo, ByVal editFilterMode As eEditFilterMode)
        Select Case editFilterMode
            Case eEditFilterMode.FilterTarget
                Me.ConfigTabControl.SelectedTab = Me.FilterTabPage
                Me.FilterConfigFilterContol.EditFilterPreSet(logInfo, ConfigFilterContol.eEditMode.AddTarget)
            Case eEditFilterMode.FilterExcept
                Me.ConfigTabControl.SelectedTab = Me.FilterTabPage
                Me.FilterConfigFilterContol.EditFilterPreSet(logInfo, ConfigFilterContol.eEditMode.AddExcept)
            Case eEditFilterMode.CallTarget
                Me.ConfigTabControl.SelectedTab = Me.CallTabPage
                Me.CallConfigFilterContol.EditFilterPreSet(logInfo, ConfigFilterContol.eEditMode.AddTarget)
            Case eEditFilterMode.CallExcept
                Me.ConfigTabControl.SelectedTab = Me.CallTabPage
                Me.CallConfigFilterContol.EditFilterPreSet(logInfo, ConfigFilterContol.eEditMode.AddExcept)
        End Select
        Me.SetVisible(True)
    End Sub

    ''' <summary>
    ''' Fills every control from ConfigInfo when the form first loads.
    ''' </summary>
    Private Sub SettingDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Reuses the Apply handler so OK stores exactly what Apply stores, then hides and reloads
    ''' every control from ConfigInfo. When Apply stored nothing, the dialog stays open with the edits.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Passes Nothing for the event args because Apply does not read them. Apply sets
        ' _applyCanceled, which the next line checks.
        Me.Apply_Button_Click(sender, Nothing)
        If _applyCanceled Then Return
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Visible = False
        ' Reloads the controls from ConfigInfo, which now holds the values just applied, so the
        ' next open starts from saved state.
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Only a user-initiated close is turned into a hide, which keeps the instance and its controls
    ''' alive. Other close reasons, such as application shutdown, let the form close normally.
    ''' </summary>
    Private Sub SettingDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If
    End Sub

    Private Sub Apply_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply_Button.Click
        ' The ghost check runs before anything is written. If it fails, nothing is stored or
        ' saved, including the filter lists and the colour.
        _applyCanceled = (Me.ConfigGhostControl1.InputCheckAndWarning = False)
        If _applyCanceled Then
            Return
        End If

        JALMERIX.Main.ConfigInfo.LogFilterList = Me.FilterConfigFilterContol.GetFilterList
        JALMERIX.Main.ConfigInfo.LogFilterExceptList = Me.FilterConfigFilterContol.GetFilterExceptList
        JALMERIX.Main.ConfigInfo.LogCallList = Me.CallConfigFilterContol.GetFilterList
        JALMERIX.Main.ConfigInfo.LogCallExceptList = Me.CallConfigFilterContol.GetFilterExceptList
        JALMERIX.Main.ConfigInfo.LogFilterOption_CalledExcept = Me.FilterOption_CalledExceptCheckBox.Checked
        JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchTop = Me.ConfigGhostControl1.CancelTop
        JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchBottom = Me.ConfigGhostControl1.CancelBottom
        JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchLeft = Me.ConfigGhostControl1.CancelLeft
        JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchRight = Me.ConfigGhostControl1.CancelRight
        ' Called only after all four cancel switches have been assigned, so it runs against the
        ' new values.
        Main.GhostPauseSwitchSet()
        JALMERIX.Main.ConfigInfo.BGColorR = Convert.ToInt32(Me.NumericUpDown_BGColorR.Value)
        JALMERIX.Main.ConfigInfo.BGColorG = Convert.ToInt32(Me.NumericUpDown_BGColorG.Value)
        JALMERIX.Main.ConfigInfo.BGColorB = Convert.ToInt32(Me.NumericUpDown_BGColorB.Value)
        ' Applies the new colour once R, G and B are all stored. The R/G/B conversion of the
        ' decimal spinner values assumes whole numbers.
        JALMERIX.Main.BGColorSet()
        ' Saves the main configuration. The call-action and version controls below apply and save
        ' their own settings separately, to the same ini path under their own section names.
        JALMERIX.Main.ConfigInfo.Save()

        '呼出動作
        Me.ConfigCallActionControl1.ApplySetting()
        ' The call-action control applies its setting and then writes it under the
        ' "CallAction_Popup" section.
        Me.ConfigCallActionControl1.ConfigSave(JALMERIX.Main.ConfigInfo.IniFilePath, "CallAction_Popup")

        'バージョンチェック
        Me.ConfigVersionControl1.ApplySetting()
        ' The version-check control writes under the "VersionCheck" section.
        Me.ConfigVersionControl1.ConfigSave(JALMERIX.Main.ConfigInfo.IniFilePath, "VersionCheck")

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without applying. The following Initialize restores every control from
        ' ConfigInfo, discarding the user's edits.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Visible = False
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Copies ConfigInfo into every control. It runs on Load, OK and Cancel, so the controls always
    ''' show the stored state when the dialog is reopened.
    ''' </summary>
    Private Sub Initialize()
        Me.Text = "設定 - DOLログ見張り台 ver2.2.1.0"

        'フィルタペイン
        Me.FilterConfigFilterContol.Initialize(Main.ColorHash)

        '呼び出しペイン
        Me.CallConfigFilterContol.Initialize(Main.ColorHash)

        '設定読み込み
        '==フィルタ
        Me.FilterConfigFilterContol.SetFilterList(JALMERIX.Main.ConfigInfo.LogFilterList)
        Me.FilterConfigFilterContol.SetFilterExceptList(JALMERIX.Main.ConfigInfo.LogFilterExceptList)

        '==呼び出し
        Me.CallConfigFilterContol.SetFilterList(JALMERIX.Main.ConfigInfo.LogCallList)
        Me.CallConfigFilterContol.SetFilterExceptList(JALMERIX.Main.ConfigInfo.LogCallExceptList)

        '==フィルタオプション
        Me.FilterOption_CalledExceptCheckBox.Checked = JALMERIX.Main.ConfigInfo.LogFilterOption_CalledExcept

        '==ゴースト
        Me.ConfigGhostControl1.CancelTop = JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchTop
        Me.ConfigGhostControl1.CancelBottom = JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchBottom
        Me.ConfigGhostControl1.CancelLeft = JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchLeft
        Me.ConfigGhostControl1.CancelRight = JALMERIX.Main.ConfigInfo.GhostInfo.CancelSwitchRight

        Me.TrackBar_BGColorR.Value = JALMERIX.Main.ConfigInfo.BGColorR
        Me.TrackBar_BGColorG.Value = JALMERIX.Main.ConfigInfo.BGColorG
        Me.TrackBar_BGColorB.Value = JALMERIX.Main.ConfigInfo.BGColorB
        ' Setting a spinner fires its ValueChanged handler when the value changes, which syncs the
        ' slider again and updates the preview. The line after these sets the preview from
        ' ConfigInfo.BGColor directly.
        Me.NumericUpDown_BGColorR.Value = JALMERIX.Main.ConfigInfo.BGColorR
        Me.NumericUpDown_BGColorG.Value = JALMERIX.Main.ConfigInfo.BGColorG
        Me.NumericUpDown_BGColorB.Value = JALMERIX.Main.ConfigInfo.BGColorB
        Me.RichTextBox_BGColor.BackColor = JALMERIX.Main.ConfigInfo.BGColor
        Me.RichTextBox_BGColor.Clear()
        ' Writes each ColorHash key in its own colour, separated by two full-width spaces, so the
        ' user can see how each log colour reads on the chosen background. Keys appear in the
        ' collection's own order.
        For Each key As String In JALMERIX.Main.ColorHash.Keys
            Me.RichTextBox_BGColor.SelectionColor = CType(JALMERIX.Main.ColorHash.Item(key), Color)
            Me.RichTextBox_BGColor.AppendText(key)
            Me.RichTextBox_BGColor.AppendText("　　")
        Next
        Me.RichTextBox_BGColor.AppendText("http://url.link.sample/")

        '呼出動作
        Me.ConfigCallActionControl1.Initialize()

        'バージョン
        Me.ConfigVersionControl1.Initialize()

    End Sub


    ''' <summary>
    ''' A spinner change moves the matching slider and recolours the preview from all three
    ''' spinners. For example, with R=200, G=0 and B=0 the preview becomes Color.FromArgb(200, 0,
    ''' 0).
    ''' </summary>
    Private Sub NumericUpDown_BGColorR_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_BGColorR.ValueChanged
        Me.TrackBar_BGColorR.Value = Convert.ToInt32(Me.NumericUpDown_BGColorR.Value)
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub

    ''' <summary>
    ''' Same as the R handler, for the green channel.
    ''' </summary>
    Private Sub NumericUpDown_BGColorG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_BGColorG.ValueChanged
        Me.TrackBar_BGColorG.Value = Convert.ToInt32(Me.NumericUpDown_BGColorG.Value)
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub

    ''' <summary>
    ''' Same as the R handler, for the blue channel.
    ''' </summary>
    Private Sub NumericUpDown_BGColorB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_BGColorB.ValueChanged
        Me.TrackBar_BGColorB.Value = Convert.ToInt32(Me.NumericUpDown_BGColorB.Value)
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub

    ''' <summary>
    ''' Slider drags are copied into the spinner, which also raises the spinner's ValueChanged.
    ''' Setting TrackBar.Value from code does not raise Scroll, so the two handlers do not call each
    ''' other in a loop.
    ''' </summary>
    Private Sub TrackBar_BGColorR_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_BGColorR.Scroll
        Me.NumericUpDown_BGColorR.Value = Me.TrackBar_BGColorR.Value
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub

    ''' <summary>
    ''' Same as the R slider handler, for the green channel.
    ''' </summary>
    Private Sub TrackBar_BGColorG_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_BGColorG.Scroll
        Me.NumericUpDown_BGColorG.Value = Me.TrackBar_BGColorG.Value
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub

    ''' <summary>
    ''' Same as the R slider handler, for the blue channel. The preview is always built from the
    ''' spinners, so all three channels come from one source.
    ''' </summary>
    Private Sub TrackBar_BGColorB_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_BGColorB.Scroll
        Me.NumericUpDown_BGColorB.Value = Me.TrackBar_BGColorB.Value
        Me.RichTextBox_BGColor.BackColor = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_BGColorR.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorG.Value), _
                                                            Convert.ToInt32(Me.NumericUpDown_BGColorB.Value))
    End Sub


End Class
