' Settings dialog whose tabs each hold a child control that is called late-bound: Initialize fills
' it from a shared working ConfigInfo, and ApplyTempConfig writes its edits back. Edits stay in
' that working copy until Apply, and sound files are staged in a temporary folder. Apply copies
' the staged sounds into the sound folder, saves the config, and reloads and refreshes a fresh
' copy for GlobalVar. It then deletes sounds that have no staged counterpart. Cancel discards the
' staged files, and OK applies first and closes only if Apply succeeded.
Imports JALMERIX.L3

Friend Class ConfigForm
    'このFormへ送信するDelegate
    Friend Delegate Sub Delegate_SendMessage(ByVal key As String, ByVal value As Object)

    Private _formInfoKeeper As FormInfoKeeper
    ''' <summary>
    ''' Index of the tab that was selected before the current change; it starts at 0 to match the
    ''' first tab.
    ''' </summary>
    Private _prevTabIndex As Integer = 0
    ''' <summary>
    ''' Working copy shared by every tab; it reaches disk only through Save in Apply.
    ''' </summary>
    Private _tempConfigInfo As Config.ConfigInfo
    ' 直前の適用で保存に失敗したか（OKはこのとき閉じない）
    Private _applyFailed As Boolean = False

    Friend Sub SendMessage(ByVal key As String, ByVal value As Object)
        Logger.Log(Logger.eLogLevel.DEBUG, "Start")
        ' Keys are matched case-insensitively, and keys other than show and close do nothing.
        Select Case key.ToLower()
            Case "Show".ToLower()
                Me.Show()
                ' Calling the Shown handler directly brings an already visible form to the front,
                ' since Show does not raise Shown again.
                ConfigForm_Shown(Me, Nothing)
            Case "Close".ToLower()
                Me.Close()
        End Select
        Logger.Log(Logger.eLogLevel.DEBUG, "End")
    End Sub

    Private Sub ConfigForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Formのタイトルへバージョン情報を追記する()
        If Define.Product.ProductVersion.Length > 0 Then
            Me.Text = String.Format("{0} v{1}", Me.Text, Define.Product.ProductVersion)
        End If

        _formInfoKeeper = New FormInfoKeeper(Me, Define.Path.AppIniFilePath(), "ConfigForm")

        _tempConfigInfo = New Config.ConfigInfo()
        _tempConfigInfo.Load()

        For Each tp As TabPage In Me.TabControl1.TabPages
            If tp.Controls.Count > 0 Then
                Dim GuiForm As Object = tp.Controls(0)
                ' Late binding: the tab's first control must expose Initialize(ConfigInfo), or
                ' this fails at run time; tabs with no controls are skipped.
                GuiForm.Initialize(_tempConfigInfo)
            End If
        Next

        ' CheckedChanged does not fire for the checkbox's initial state, so it is invoked once
        ' here to sync TopMost.
        Me.TopMostCheckBox_CheckedChanged(Me.TopMostCheckBox, Nothing)
    End Sub

    Private Sub ConfigForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub

    Private Sub TopMostCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopMostCheckBox.CheckedChanged
        If TopMostCheckBox.Checked = True Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim prevTabIndex As Integer = _prevTabIndex
        Dim newTabIndex As Integer = Me.TabControl1.SelectedIndex
        _prevTabIndex = newTabIndex '次回用に今回のIndexを保持

        ' Example: moving from tab 0 to tab 2 stores tab 0's edits in the working copy, then
        ' reloads tab 2 from it so it shows edits made on other tabs.
        If prevTabIndex <> newTabIndex Then
            Dim prevTab As TabPage = Me.TabControl1.TabPages(prevTabIndex)
            If prevTab.Controls.Count > 0 Then
                Dim GuiForm As Object = prevTab.Controls(0)
                GuiForm.ApplyTempConfig(_tempConfigInfo)
            End If

            Dim newTab As TabPage = Me.TabControl1.TabPages(newTabIndex)
            If newTab.Controls.Count > 0 Then
                Dim GuiForm As Object = newTab.Controls(0)
                GuiForm.Initialize(_tempConfigInfo)
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '保留としていた音声ファイルを削除する()
        Dim DirPath As String = Define.Path.TmpSoundDir()
        ' Unsaved config edits are dropped simply by not saving; only the staged sound files need
        ' removing.
        Dim fileArray As String() = System.IO.Directory.GetFiles(DirPath, "*.*", System.IO.SearchOption.AllDirectories)

        For Each Filepath As String In fileArray
            System.IO.File.Delete(Filepath)
        Next

        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Apply catches its own errors; when saving failed the form stays open with the staged files.
        Me.Apply_Button_Click(Me.Apply_Button, Nothing)
        ' Returning here keeps the staged files so the user can retry after a failed save.
        If _applyFailed Then Return

        '保留としていた音声ファイルを削除する()
        Dim DirPath As String = Define.Path.TmpSoundDir()
        Dim fileArray As String() = System.IO.Directory.GetFiles(DirPath, "*.*", System.IO.SearchOption.AllDirectories)

        For Each Filepath As String In fileArray
            System.IO.File.Delete(Filepath)
        Next

        Me.Close()
    End Sub

    Private Sub Apply_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply_Button.Click
        '各TabPageの仮更新する情報を適用()
        For Each tp As TabPage In Me.TabControl1.TabPages
            ' Every tab is flushed, including ones never visited, before anything is saved.
            If tp.Controls.Count > 0 Then
                Dim GuiForm As Object = tp.Controls(0)
                GuiForm.ApplyTempConfig(_tempConfigInfo)
            End If
        Next

        ' Reset on each Apply so an earlier failure does not block a later OK.
        _applyFailed = False
        Try
            '新しいファイルを移動する()
            Dim DirPath As String = Define.Path.SoundDir()
            ' This list is taken before copying, so the deletion loop below only considers files
            ' that were present before this Apply.
            Dim Files As String() = System.IO.Directory.GetFiles(DirPath, "*.*", System.IO.SearchOption.AllDirectories)
            Dim TmpDirPath As String = Define.Path.TmpSoundDir()
            Dim TmpFiles As String() = System.IO.Directory.GetFiles(TmpDirPath, "*.*", System.IO.SearchOption.AllDirectories)
            Dim Filepath As String = Nothing
            Dim TmpFilepath As String = Nothing
            For Each Filename As String In TmpFiles
                Filename = System.IO.Path.GetFileName(Filename)
                Filepath = System.IO.Path.Combine(DirPath, Filename)
                TmpFilepath = System.IO.Path.Combine(TmpDirPath, Filename)
                If System.IO.File.Exists(Filepath) = False Then
                    System.IO.File.Copy(TmpFilepath, Filepath, True)
                ElseIf (FileCompare.IsSameByMD5(Filepath, TmpFilepath) = False) Then
                    System.IO.File.Copy(TmpFilepath, Filepath, True)
                End If
            Next

            '情報を保存する()
            _tempConfigInfo.Save()

            '情報をリフレッシュする()
            ' 編集中の情報とは別に読み直し、マッチング情報を作ってから差し替える
            Dim configInfo As New Config.ConfigInfo
            configInfo.Load()
            configInfo.Refresh()

            '保持している情報を更新する()
            GlobalVar.ConfigInfo = configInfo

            '不要なファイルを削除する()
            For Each Filename_ As String In Files
                Filename_ = System.IO.Path.GetFileName(Filename_)
                Filepath = System.IO.Path.Combine(DirPath, Filename_)
                TmpFilepath = System.IO.Path.Combine(TmpDirPath, Filename_)
                ' A sound file with no same-named staged file is deleted; for example, if the
                ' folder holds a.wav and b.wav and only a.wav is staged, b.wav is removed.
                If System.IO.File.Exists(TmpFilepath) = False Then
                    System.IO.File.Delete(Filepath)
                End If
            Next
        Catch ex As Exception
            ' Any failure in copying, saving, reloading or deleting lands here; steps that already
            ' completed are not undone.
            _applyFailed = True
            MsgBox("設定情報の保存に失敗しました。", MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
