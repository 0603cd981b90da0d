Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace L3
''' <summary>
''' タブ区切りのテキスト表（UTF-8）。1行目が列名、以降が1レコード1行。
''' セル内の「\」「タブ」「CR」「LF」は「\\」「\t」「\r」「\n」に置き換えて書くので、どんな文字列も1行に収まる。
''' </summary>
Friend Class TextTable
    Friend Columns As New List(Of String)
    Friend Values As New List(Of Dictionary(Of String, String))

    Private _path As String

    Friend Sub New(ByVal path As String)
        _path = path
    End Sub

    ''' <summary>
    ''' ファイルが無ければ空のまま。各行は列名をキーに持ち、足りないセルは空文字。
    ''' </summary>
    Friend Sub Load()
        Columns = New List(Of String)
        Values = New List(Of Dictionary(Of String, String))
        If Not File.Exists(_path) Then Return

        Dim lines As String() = File.ReadAllLines(_path, Encoding.UTF8)
        If lines.Length = 0 Then Return

        For Each cell As String In lines(0).Split(CChar(vbTab))
            Columns.Add(Unescape(cell))
        Next
        For i As Integer = 1 To lines.Length - 1
            Dim cells As String() = lines(i).Split(CChar(vbTab))
            Dim row As New Dictionary(Of String, String)
            For c As Integer = 0 To Columns.Count - 1
                If c < cells.Length Then
                    row(Columns(c)) = Unescape(cells(c))
                Else
                    row(Columns(c)) = ""
                End If
            Next
            Values.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' フォルダが無ければ作る。行に無い列は空で書く。
    ''' </summary>
    Friend Sub Save()
        Dim lines As New List(Of String)
        lines.Add(String.Join(vbTab, Columns.ConvertAll(AddressOf Escape).ToArray))
        For Each row As Dictionary(Of String, String) In Values
            Dim cells As New List(Of String)
            For Each column As String In Columns
                Dim value As String = Nothing
                row.TryGetValue(column, value)
                cells.Add(Escape(value))
            Next
            lines.Add(String.Join(vbTab, cells.ToArray))
        Next

        Directory.CreateDirectory(Path.GetDirectoryName(_path))
        File.WriteAllLines(_path, lines.ToArray, New UTF8Encoding(False))
    End Sub

    Private Shared Function Escape(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Shared Function Unescape(ByVal value As String) As String
        Return Regex.Replace(value, "\\(.)", AddressOf UnescapeEvaluator)
    End Function

    Private Shared Function UnescapeEvaluator(ByVal m As Match) As String
        Select Case m.Groups(1).Value
            Case "t" : Return vbTab
            Case "r" : Return vbCr
            Case "n" : Return vbLf
            Case Else : Return m.Groups(1).Value
        End Select
    End Function
End Class
End Namespace
