' Lets the user edit the color used for each log kind and hands the edited set back to the
' configuration. Initialize keeps a reference to the color settings, fills ChatColorListView
' through DispConfig and lists the detected colors. After a kind is selected, hovering over the
' palette previews a color in SelectLabel, and a click there (or on a detected color) writes it
' into the item. Each item's Tag pair of kind and RGB is what ApplyTempConfig reads back. Load
' must run before palette hovering, and Initialize before the reset and default buttons.
Partial Friend Class UC_Config_LogColor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Column 1 holds the RGB text that DispConfig adds after the label in column 0.
    ''' </summary>
    Private Const ListViewSubitemIndex_RGB As Integer = 1

    ''' <summary>
    ''' Bitmap copy of the palette image, made in Load and read pixel by pixel on mouse move.
    ''' </summary>
    Private _ColoParetBMP As Bitmap
    ''' <summary>
    ''' Set by Initialize; the reset and default buttons read their color sets from it.
    ''' </summary>
    Private _config_Colors As Config.LogColors


    '設定の初期化
    Public Sub Initialize(ByVal configInfo As Config.ConfigInfo)

        '設定の参照を取得
        _config_Colors = configInfo.Colors

        '色設定を反映
        DispConfig(_config_Colors.Colors)

        '使用色の反映
        DetectColorListView.Items.Clear()
        ' Text is normalized so that "ff0000" and "#ff0000" both become "#ff0000".
        For Each RGB As String In configInfo.Colors.DetectColors

            RGB = "#" & RGB.Replace("#", "")
            Dim item As New ListViewItem(RGB)
            item.ForeColor = L3.Util.Colors.RGBtoColor(RGB, True)
            DetectColorListView.Items.Add(item)

        Next RGB

    End Sub

    '設定の取り出し
    Public Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo)

        ''現在の設定を取得
        Dim colors = New Dictionary(Of String, String)
        ' Reads the Tags rather than the visible text; Dictionary.Add throws if two items share a
        ' kind.
        For Each logKind As ListViewItem In ChatColorListView.Items

            Dim ColorKindAndRGB = CType(logKind.Tag, KeyValuePair(Of String, String))
            colors.Add(ColorKindAndRGB.Key, ColorKindAndRGB.Value)

        Next logKind

        ' Replaces the whole dictionary, so any kind not in the list is dropped.
        configInfo.Colors.Colors = colors

    End Sub

    Private Sub UC_Config_LogColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' GetPixel is a Bitmap member, so the PictureBox image is copied into one.
        _ColoParetBMP = New Bitmap(ColorPalletPictureBox.Image)
    End Sub

    '選択切り替え
    Private Sub ChatColorListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatColorListView.SelectedIndexChanged

        '選択されていない
        If ChatColorListView.SelectedItems.Count = 0 Then

            ' With nothing selected, the preview is cleared.
            SelectLabel.Text = ""
            SelectLabel.ForeColor = Color.White

        Else

            '選択項目を表示
            SelectLabel.Text = ChatColorListView.SelectedItems(0).SubItems(ListViewSubitemIndex_RGB).Text
            ' Shows the selected kind's current color as the starting preview.
            SelectLabel.ForeColor = System.Drawing.ColorTranslator.FromHtml(SelectLabel.Text)

        End If

    End Sub

    'リセット
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click

        '色設定をリセット
        DispConfig(_config_Colors.ResetColors)

    End Sub

    '初期化
    Private Sub InitializeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitializeButton.Click

        '初期化するかを問い合わせる
        Dim result As MsgBoxResult = CType(MessageBox.Show("全てデフォルト値に戻します。よろしいですか？", "DOLログ見張り台", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2), MsgBoxResult)

        '初期化しない場合
        If result = MsgBoxResult.No Then
            Return
        End If

        'デフォルト値を反映
        DispConfig(_config_Colors.DefaultColors)

    End Sub

    '色更新
    Private Sub ColorPalletPictureBox_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorPalletPictureBox.MouseMove

        'カーソル位置の色を取得
        Dim cursolColor As Color = _ColoParetBMP.GetPixel(e.X, e.Y)

        '黒データは設定しない
        If ColorTranslator.ToHtml(cursolColor).ToLower() = "#000000" Then
            ' A black pixel leaves the previous preview in place.
            Return
        End If
        ' Lowercase matches the form DispConfig stores, for example "#ff8000".
        SelectLabel.Text = ColorTranslator.ToHtml(cursolColor).ToLower()
        SelectLabel.ForeColor = cursolColor

    End Sub

    '色確定
    Private Sub ColorPalletPictureBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorPalletPictureBox.MouseDown

        '色情報を取得
        Dim newRGB = SelectLabel.Text
        ' The click commits whatever the last mouse move or selection left in SelectLabel.
        Dim newColor = SelectLabel.ForeColor

        '選択項目が無い/複数選択している時
        If ChatColorListView.SelectedIndices.Count <> 1 Then
            ' Only a single selected kind is changed.
            Return
        End If

        '選択項目の色を更新
        ChatColorListView.SuspendLayout()
        Dim selectListIndex = ChatColorListView.SelectedIndices(0)
        ' The visible text and the Tag are both updated, and only the Tag reaches ApplyTempConfig.
        ChatColorListView.Items.Item(selectListIndex).SubItems(ListViewSubitemIndex_RGB).Text = newRGB
        ChatColorListView.Items.Item(selectListIndex).ForeColor = newColor
        Dim newValue = CType(ChatColorListView.Items.Item(selectListIndex).Tag, KeyValuePair(Of String, String))
        ' KeyValuePair is immutable, so a new pair keeps the kind and swaps in the color.
        newValue = New KeyValuePair(Of String, String)(newValue.Key, newRGB)
        ChatColorListView.Items.Item(selectListIndex).Tag = newValue
        ChatColorListView.ResumeLayout()

    End Sub

    '使用色クリック
    Private Sub DetectColorListView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetectColorListView.Click

        '色情報を取得
        If DetectColorListView.SelectedIndices.Count <> 1 Then
            Return
        End If
        ' This text already carries the "#" added in Initialize.
        Dim newRGB As String = DetectColorListView.SelectedItems(0).Text
        Dim newColor As Color = L3.Util.Colors.RGBtoColor(newRGB, True)

        'RGB形式でない場合は何もしない
        If L3.Util.Colors.IsRGB(newRGB) = False Then
            ' Invalid text is rejected here, before any item is changed.
            Return
        End If

        '選択項目が無い/複数選択している時
        If ChatColorListView.SelectedIndices.Count <> 1 Then
            Return
        End If
        ChatColorListView.SuspendLayout()
        Dim selectListIndex = ChatColorListView.SelectedIndices(0)
        ChatColorListView.Items.Item(selectListIndex).SubItems(ListViewSubitemIndex_RGB).Text = newRGB
        ChatColorListView.Items.Item(selectListIndex).ForeColor = newColor
        Dim newValue = CType(ChatColorListView.Items.Item(selectListIndex).Tag, KeyValuePair(Of String, String))
        newValue = New KeyValuePair(Of String, String)(newValue.Key, newRGB)
        ' As on the palette path, the Tag must be replaced or the change is lost on apply.
        ChatColorListView.Items.Item(selectListIndex).Tag = newValue
        ChatColorListView.ResumeLayout()

    End Sub

    '設定情報を反映
    Private Function DispConfig(ByVal colors As Dictionary(Of String, String)) As Boolean

        'すべて削除
        ChatColorListView.Items.Clear()

        '設定値を表示
        For Each ConfigText As String In Define.LogKind.Name

            '各項目を取得
            Dim labelText = "■ " & ConfigText
            ' A kind missing from the dictionary throws; "#FF0000" becomes "#ff0000" and an empty
            ' value gets no prefix.
            Dim RGB = colors(ConfigText).Replace("#", "").ToLower
            If RGB.Length > 0 Then
                RGB = "#" & RGB
            End If
            Dim Color As Color = System.Drawing.ColorTranslator.FromHtml(RGB)

            'リストに追加
            Dim item As New ListViewItem(labelText)
            item.SubItems.Add(RGB)
            item.ForeColor = Color
            ' The Tag pair of kind and RGB is what the edit handlers replace and ApplyTempConfig
            ' collects.
            item.Tag = New KeyValuePair(Of String, String)(ConfigText, RGB)
            ChatColorListView.Items.Add(item)

        Next ConfigText

        ' Always returns True.
        Return True

    End Function


End Class
