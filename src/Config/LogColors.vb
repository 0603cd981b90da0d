' Keeps the colour for each log type, built by Load from the Define.LogKind defaults and then
' overlaid with rows from the log colour file. Load also keeps a snapshot of that merged state in
' ResetColors and reads a list of detect colours from a separate file. Load must run before the
' other members, since it creates the dictionaries and the list they use. Save writes Colors back
' in the two-column form Load reads, and AddDetectColor appends to DetectColors and rewrites the
' detect-colour file in full.
Imports L3 = JALMERIX.L3
Imports System.IO

Namespace Config
  Friend Class LogColors
    ''' <summary>
    ''' Holds normalized colours waiting to be moved into DetectColors; each call that gets past the
    ''' busy check moves only the oldest entry, so a colour queued while a save was running goes in
    ''' on a later call.
    ''' </summary>
    Private _detectColorQueue As New Queue(Of String)
    Private _isBusyDetectColorSave As Boolean = False

    Friend DefaultColors As Dictionary(Of String, String)
    Friend ResetColors As Dictionary(Of String, String)
    Friend Colors As Dictionary(Of String, String)
    ''' <summary>色検出用 色情報</summary>
    Friend DetectColors As List(Of String)

    ''' <summary>
    ''' Normalizes to "#" plus the lowercase digits as Load does, drops invalid or already known
    ''' colors, then appends to DetectColors and rewrites the whole detect-color file.
    ''' </summary>
    Friend Sub AddDetectColor(ByVal rgb As String)
      '' 余計な文字を削除する
      rgb = "#" & rgb.Trim.ToLower.Replace("#", "")

      '' RGB有効チェック
      If Not L3.Util.Colors.IsRGB(rgb) Then
        Return
      End If

      '' 既に登録済みならスキップ
      If DetectColors.Contains(rgb) Then Return

      '' キューに追加
      Me._detectColorQueue.Enqueue(rgb)

      '' 書き込み中なら返る
      If _isBusyDetectColorSave Then Return
      '' 書き込み開始
      _isBusyDetectColorSave = True

      '' 積まれたキューから1項目つつデータを移し書き込む
      Dim c2 As String
      If _detectColorQueue.Count > 0 Then
        c2 = _detectColorQueue.Dequeue()
        If Not DetectColors.Contains(c2) Then
          DetectColors.Add(c2)
        End If
      End If

      '' DetectColor.cfgに書き込み
      Dim tt As New L3.TextTable(Define.Path.Config_DetectColorFile)
      ' The file is rebuilt from the whole list, using the single RGB column that Load reads back.
      tt.Columns.Add("RGB")
      For Each d As String In DetectColors
        Dim row As New Dictionary(Of String, String)
        row.Add("RGB", d)
        tt.Values.Add(row)
      Next
      Try
        tt.Save()
      Finally
        ' Cleared even when Save throws, so later calls write again.
        _isBusyDetectColorSave = False
      End Try
    End Sub

    ''' <summary>
    ''' Colors is tried first; a string that is not a key but passes IsRGB comes back as given, and
    ''' anything else gives an empty string.
    ''' </summary>
    Friend Function GetRGBByColorAlias(ByVal colorAlias As String) As String
      If Me.Colors.ContainsKey(colorAlias) Then
        Return Me.Colors.Item(colorAlias)
      ElseIf L3.Util.Colors.IsRGB(colorAlias) Then
        Return colorAlias
      End If
      Return ""
    End Function

    Friend Function GetColorAliasByRGB(ByVal rgb As String) As List(Of String)
      Dim l As New List(Of String)
      For Each item In Colors
        ' Case is ignored but "#" is not: colours are stored as "#rrggbb", so the argument must
        ' use the same form.
        If item.Value.ToLower = rgb.ToLower Then
          l.Add(item.Key)
        End If
      Next
      Return l
    End Function

    ''' <summary>
    ''' Joins every matching log type, so with no match the result is an empty string.
    ''' </summary>
    Friend Function GetColorAliasByRGB(ByVal rgb As String, ByVal delimiter As String) As String
      Dim aliases As String = String.Join(delimiter, GetColorAliasByRGB(rgb).ToArray)
      Return aliases
    End Function

    ''' <summary>
    ''' Only Colors is written, one row per log type in dictionary order, with the two columns Load
    ''' expects; DefaultColors and ResetColors stay in memory only.
    ''' </summary>
    Friend Sub Save()
      Dim tt As New L3.TextTable(Define.Path.Config_LogColorFile)
      tt.Columns = New List(Of String)
      tt.Columns.Add("LogType")
      tt.Columns.Add("RGB")
      tt.Values = New List(Of Dictionary(Of String, String))
      For Each item As KeyValuePair(Of String, String) In Colors
        Dim row As New Dictionary(Of String, String)
        row.Add("LogType", item.Key)
        row.Add("RGB", item.Value)
        tt.Values.Add(row)
      Next
      tt.Save()
    End Sub

    Friend Sub Load()
      '' 起動時に読み込む、上書き保存は行わない

      '' デフォルト色情報作成
      DefaultColors = New Dictionary(Of String, String)
      For Each logType As String In Define.LogKind.Name
        Dim rgb As String = Define.LogKind.DefaultColorRGB(logType)
        ' Defaults are kept as lowercase "#rrggbb", e.g. "FF0000" becomes "#ff0000".
        rgb = "#" & rgb.ToLower.Replace("#", "")
        DefaultColors.Add(logType, rgb)
      Next

      '' 色情報読み込み
      Dim tt As New L3.TextTable(Define.Path.Config_LogColorFile)
      tt.Load()
      '' 存在するならその色を優先
      Dim loadData As New Dictionary(Of String, String)
      For Each line As Dictionary(Of String, String) In tt.Values
        ' Rows with an invalid RGB are skipped, and a later row for the same log type replaces an
        ' earlier one, so the last valid row wins; a row missing either column makes Item throw.
        Dim logType As String = line.Item("LogType")
        Dim rgb As String = line.Item("RGB")
        '' 書式チェック
        If Not L3.Util.Colors.IsRGB(rgb) Then Continue For
        '' 既に設定済みなら上書き
        If loadData.ContainsKey(logType) Then _
           loadData(logType) = rgb : Continue For
        '' 設定
        loadData.Add(logType, rgb)
      Next

      '' ↑デフォをいったん全て転写してから読み込んだデータを上書きする
      Colors = New Dictionary(Of String, String)
      For Each item As KeyValuePair(Of String, String) In DefaultColors
        Colors.Add(item.Key, item.Value)
      Next
      '' 設定情報をコピー（上書き）
      For Each item As KeyValuePair(Of String, String) In loadData
        ' Log types found only in the file are added as well, so Colors may hold keys beyond
        ' Define.LogKind.Name.
        If Colors.ContainsKey(item.Key) Then
          Colors(item.Key) = item.Value
        Else
          Colors.Add(item.Key, item.Value)
        End If
      Next

      '' リセット色情報作成
      ResetColors = New Dictionary(Of String, String)
      ' The snapshot copies the merged colours, file values included, not DefaultColors.
      For Each item As KeyValuePair(Of String, String) In Colors
        ResetColors.Add(item.Key, item.Value)
      Next

      '' 色検出色情報 読み込み
      tt = New L3.TextTable(Define.Path.Config_DetectColorFile)
      tt.Load()
      DetectColors = New List(Of String)
      For Each line As Dictionary(Of String, String) In tt.Values
        Dim rgb As String = line.Item("RGB")
        '' 書式チェック
        rgb = "#" & rgb.Trim.ToLower.Replace("#", "")
        If Not DetectColors.Contains(rgb) Then _
           DetectColors.Add(rgb)
      Next
    End Sub
  End Class
End Namespace
