' Sets up and reads back the call-action settings shown in this user control. The constructor
' mirrors the installed sound folder into a temporary folder, lists the wav, mp3 and mid files
' found there in the primary combo box, and fills the secondary combo box with fixed sound names.
' SetCallAction copies a Config.CallAction into the controls and GetCallAction builds a new one
' from them; the primary sound is kept as a bare file name and joined to the temporary folder only
' when tested. Browsing copies outside files into that temporary folder, and both test buttons
' share one SoundControler, whose playback stops when either button loses focus.
Imports System.IO

Partial Friend Class UC_Config_CallAction

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' Both folder fields must be set here before the copy and scan below; they are declared at
        ' the end of the class.
        _soundDir = Define.Path.SoundDir
        _tmpSoundDir = Define.Path.TmpSoundDir

        'インストール済みファイルを一時フォルダへコピー
        L3.Util.CreateDirectory(_soundDir)
        L3.Util.CreateDirectory(_tmpSoundDir)
        ' Every top-level file already in the temporary folder is deleted first, so it starts as
        ' an exact copy of the installed files and any earlier leftovers are discarded.
        DirectoryReplace(_soundDir, _tmpSoundDir)

        'サウンドコンボボックスに値を設定する
        'サウンドフォルダを検索
        Dim FullPathList() As String
        Dim i As Integer
        Dim fileName As String

        Sound1ComboBox.Items.Clear()
        If System.IO.Directory.Exists(_tmpSoundDir) Then
            'サウンドファイルを取得
            FullPathList = System.IO.Directory.GetFiles(_tmpSoundDir, "*.*", System.IO.SearchOption.AllDirectories)
            ' The leading empty item lets the user pick no sound.
            Sound1ComboBox.Items.Add("")
            For i = 0 To FullPathList.Length - 1
                ' The extension loses its dot and is lowercased, so "Bell.WAV" gives "wav" and is
                ' listed, while a file with no extension gives an empty string and is skipped.
                Select Case System.IO.Path.GetExtension(FullPathList(i)).Replace(".", "").ToLower
                    Case "wav", "mp3", "mid"
                        'コンボボックスに追加
                        fileName = System.IO.Path.GetFileName(FullPathList(i))
                        Sound1ComboBox.Items.Add(fileName)
                    Case Else
                        Continue For
                End Select
            Next
        End If

        Sound2ComboBox.Items.Clear()
        ' These entries are plain names, not paths; the secondary test button hands the selected
        ' text unchanged to SoundPlay.
        Sound2ComboBox.Items.Add("")
        Sound2ComboBox.Items.Add("Asterisk")
        Sound2ComboBox.Items.Add("Beep")
        Sound2ComboBox.Items.Add("Exclamation")
        Sound2ComboBox.Items.Add("Hand")
        Sound2ComboBox.Items.Add("Question")
    End Sub

    Private Sub UC_Config_CallAction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' 呼び出し音（主）の参照ボタンをクリックイベント
    ''' </summary>
    Private Sub Sound1SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sound1SelectButton.Click
        ' Any failure from the dialog, the copy or the MD5 comparison is shown in a message box
        ' and leaves the combo text unchanged.
        Try
            Dim fileNameOnly As String
            'OpenFileDialogクラスのインスタンスを作成
            Dim ofd As New System.Windows.Forms.OpenFileDialog()

            '選択されているファイル名を取得
            ofd.FileName = ""
            '[ファイルの種類]に表示されるフィルタを設定
            ofd.Filter = "サウンドファイル(*.wav;*.mp3,*.mid)|*.wav;*.mp3;*.mid"
            '[ファイルの種類]の初期表示インデックスを設定
            ofd.FilterIndex = 1
            'タイトルを設定
            ofd.Title = "ファイルを選択してください"
            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            ofd.RestoreDirectory = True
            '存在しないファイルの名前が指定されたとき、警告を表示する
            'デフォルトがTrueなので不要だけど、建前
            ofd.CheckFileExists = True
            '存在しないパスが指定されたとき警告を表示する
            'デフォルトがTrueなので不要だけど、建前
            ofd.CheckPathExists = True
            '複数の選択を不可能にする
            ofd.Multiselect = False

            '[開く]ダイアログを表示する
            If ofd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                ' On Cancel nothing is copied and the current selection stays as it is.
                ofd.Dispose()
                Return
            End If

            Dim selectFile As String = ""
            selectFile = ofd.FileName

            'リソースを解放する
            ofd.Dispose()
            ofd = Nothing

            'サウンド一時フォルダがなければ作成する
            If System.IO.Directory.Exists(_tmpSoundDir) = False Then
                System.IO.Directory.CreateDirectory(_tmpSoundDir)
            End If

            '選択されたサウンドがサウンドフォルダ以外のフォルダにある場合、一時フォルダにコピーする
            Dim copySound As String = ""
            ' The destination keeps only the file name, so picking bell.wav from any folder
            ' targets bell.wav directly inside the temporary folder.
            copySound = System.IO.Path.Combine(_tmpSoundDir, System.IO.Path.GetFileName(selectFile))

            ' A file picked from inside the temporary folder matches exactly and is used in place.
            ' The comparison is a plain string match, so a different letter case falls through to
            ' File.Exists, where the MD5 check compares the file with itself and finds a match.
            If selectFile = copySound Then
                'そのまま
            Else
                If System.IO.File.Exists(copySound) = False Then
                    'サウンドフォルダに選択されたサウンドが存在しない場合
                    System.IO.File.Copy(selectFile, copySound)

                    'コンボボックスに追加
                    Sound1ComboBox.Items.Add(System.IO.Path.GetFileName(selectFile))
                Else
                    ' A same-named file with identical content is reused without copying and still
                    ' selected below; only differing content aborts.
                    If L3.FileCompare.IsSameByMD5(selectFile, copySound) Then
                        'サウンドフォルダに同じサウンドが存在する場合、なにもしない
                    Else
                        '異なったファイルが同名で存在する場合、メッセージを表示して中断
                        Dim msg As String
                        msg = "同名のファイルがサウンドフォルダに既に存在します。"
                        MsgBox(msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        Return
                    End If
                End If
            End If

            ' By this point the name is already in the list, either from the constructor scan or
            ' from the Add in the copy branch.
            fileNameOnly = System.IO.Path.GetFileName(copySound)
            Sound1ComboBox.Text = fileNameOnly

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' A single controller serves both test buttons, which is why either LostFocus handler can stop
    ''' whatever is playing.
    ''' </summary>
    Private WithEvents SoundControler As New L3.SoundControler

    ''' <summary>
    ''' サウンドテストボタン（主）クリックイベント
    ''' </summary>
    Private Sub Sound1TestButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound1TestButton.Click
        ' sender is typed Object, so ForeColor is set late-bound; the red colour marks the button
        ' as playing until it loses focus.
        sender.ForeColor = Color.Red

        Dim sndFileName As String = String.Empty
        'サウンドフォルダ名を優先させる。
        'サウンドフォルダに存在しない場合、コンボボックスのテキスト名をサウンドファイル名としてみなす。
        sndFileName = System.IO.Path.Combine(_tmpSoundDir, Sound1ComboBox.Text)
        SoundControler.SoundPlay(sndFileName)
    End Sub

    ''' <summary>
    ''' サウンドテストボタン（副）クリックイベント
    ''' </summary>
    Private Sub Sound2Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound2TestButton.Click
        sender.ForeColor = Color.Red

        Dim sndFileName As String = String.Empty
        sndFileName = Sound2ComboBox.Text
        SoundControler.SoundPlay(sndFileName)
    End Sub

    ''' <summary>
    ''' サウンドテストボタン（主）フォーカス喪失イベント
    ''' </summary>
    Private Sub Sound1TestButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound1TestButton.LostFocus

        SoundControler.SoundStop()

        ' Restores the colour set when the test began.
        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' サウンドテストボタン（副）フォーカス喪失イベント
    ''' </summary>
    Private Sub Sound2Button_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound2TestButton.LostFocus

        SoundControler.SoundStop()

        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' 呼び出し音（主）チェックボックスチェック状態変更イベント
    ''' </summary>
    Private Sub Sound1CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound1CheckBox.CheckedChanged
        ' Checked only raises this event when its value actually changes, so SetCallAction syncs
        ' the enabled state only when the loaded value differs from the current one.
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        If chk.Checked Then
            Sound1ComboBox.Enabled = True
            Sound1TestButton.Enabled = True
            Sound1SelectButton.Enabled = True
        Else
            Sound1ComboBox.Enabled = False
            Sound1TestButton.Enabled = False
            Sound1SelectButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 呼び出し音（副）チェックボックスチェック状態変更イベント
    ''' </summary>
    Private Sub Sound2CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sound2CheckBox.CheckedChanged
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        If chk.Checked Then
            Sound2ComboBox.Enabled = True
            Sound2TestButton.Enabled = True
        Else
            Sound2ComboBox.Enabled = False
            Sound2TestButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' アクション設定を、コントロールへ設定
    ''' </summary>
    ''' <param name="callAction">アクション設定</param>
    Friend Sub SetCallAction(ByVal callAction As Config.CallAction)
        logBoldCheckBox.Checked = callAction.LogIsBold
        Sound1CheckBox.Checked = callAction.Sound1Use
        ' Setting Text to a name that is not in the list still displays it, and GetCallAction
        ' reads Text back, so the stored name round-trips unchanged.
        Sound1ComboBox.Text = callAction.Sound1File
        Sound2CheckBox.Checked = callAction.Sound2Use
        Sound2ComboBox.Text = callAction.Sound2File
        ScreenSaverCancelCheckBox.Checked = callAction.ScreenSaverCancel
        NoticePopupCheckBox.Checked = callAction.NoticePopup
        AlertDialogCheckBox.Checked = callAction.AlertDialog
        DolActiveCheckBox.Checked = callAction.DolActive
    End Sub

    ''' <summary>
    ''' コントロールから設定値を取得
    ''' </summary>
    ''' <returns>アクション設定</returns>
    Friend Function GetCallAction() As Config.CallAction
        ' A fresh object is built on every call, so the caller never shares an instance with the
        ' control.
        Dim callAction As New Config.CallAction
        callAction.LogIsBold = logBoldCheckBox.Checked
        callAction.Sound1Use = Sound1CheckBox.Checked
        callAction.Sound1File = Sound1ComboBox.Text
        callAction.Sound2Use = Sound2CheckBox.Checked
        callAction.Sound2File = Sound2ComboBox.Text
        callAction.ScreenSaverCancel = ScreenSaverCancelCheckBox.Checked
        callAction.NoticePopup = NoticePopupCheckBox.Checked
        callAction.AlertDialog = AlertDialogCheckBox.Checked
        callAction.DolActive = DolActiveCheckBox.Checked
        Return callAction
    End Function

    ''' <summary>
    ''' フォルダの中身を全て入れ替える
    ''' </summary>
    ''' <param name="sourceDir">コピー元</param>
    ''' <param name="targetDir">コピー先</param>
    Friend Sub DirectoryReplace(ByVal sourceDir As String, ByVal targetDir As String)
        'コピー先ファイルを削除
        Dim targetFiles() As String
        Dim copyFileTarget As String
        ' Only top-level files are removed and subfolders stay. The target must already exist or
        ' GetFiles throws, which is why the constructor creates both folders first.
        targetFiles = System.IO.Directory.GetFiles(targetDir)
        For Each copyFileTarget In targetFiles
            System.IO.File.Delete(copyFileTarget)
        Next

        'コピー元からコピー先へコピー
        Dim sourceFiles() As String
        Dim copyFileSource As String
        Dim copyFile As String
        sourceFiles = System.IO.Directory.GetFiles(sourceDir)
        For Each copyFileSource In sourceFiles
            copyFile = System.IO.Path.Combine(targetDir, System.IO.Path.GetFileName(copyFileSource))
            ' Overwrite is enabled because a file can appear again between the delete loop and
            ' this copy; subfolders of the source are not copied.
            System.IO.File.Copy(copyFileSource, copyFile, True)
        Next
    End Sub

    ''' <summary>
    ''' コンボボックスソースクラス
    ''' </summary>
    Friend Class ConboBoxSource
        ''' <summary>
        ''' Both fields are readonly, so a value and caption pair cannot change after construction.
        ''' </summary>
        Private ReadOnly _value As String
        Private ReadOnly _caption As String

        Friend ReadOnly Property Value() As String
            Get
                Return Me._value
            End Get
        End Property

        Friend ReadOnly Property Caption() As String
            Get
                Return Me._caption
            End Get
        End Property

        Public Sub New(ByVal value As String, ByVal caption As String)
            Me._value = value
            Me._caption = caption
        End Sub
    End Class

    ''' <summary>
    ''' Set in the constructor and only read there, as the copy source for the temporary folder.
    ''' </summary>
    Private _soundDir As String
    ''' <summary>
    ''' All browsing, listing and test playback go through this folder, never the installed one.
    ''' </summary>
    Private _tmpSoundDir As String

End Class
