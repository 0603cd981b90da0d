' Parses one-line HTML game log lines into LogInfo objects, each holding the colour, timestamp,
' talker, message and several text forms of the line. LogLines builds one LogInfo per line,
' calling the overload that inserts a detect-time stamp for live lines or the one that reads an
' already embedded stamp for save-file lines. Both overloads hand the stamped HTML to LogSplit,
' which cuts fixed character offsets, tries the LogInfoRegex patterns in turn and builds LeftPart
' padded to a Shift_JIS byte width. LogSplitForContextMenu parses displayed plain text separately,
' splitting on the full-width colon that LeftPart writes.
Imports L3 = JALMERIX.L3
Imports System.Drawing
Imports System.Text.RegularExpressions


Namespace DOL
  '' DOL発言の種類毎に有効な正規表現を返す関数
  Friend Class LogInfoRegex
    ''' <summary>
    ''' The patterns are Static locals, so each is built and compiled once and then reused; None and
    ''' Log have no pattern and get Nothing, which LogSplit never asks for.
    ''' </summary>
    Friend Shared Function TypeRegex(ByVal type As LogInfo.eLogType) As Regex
      ''「～～～～～～～～～～～～～～～～～～～相手名 >>：」
      Static typeTellRecvRegex As Regex = New Regex("^(.+?)? >>>", RegexOptions.Compiled)
      ''「>> ～～～～～～～～～～～～～～～～～～～相手名：」
      Static typeTellSendRegex As Regex = New Regex("^>> (.+?)?>", RegexOptions.Compiled)
      ''「～～～～～～～～～～～～～～～～～～～相手名：」
      Static typeChatRegex As Regex = New Regex("^(.+?)?>", RegexOptions.Compiled)

      Dim r As Regex = Nothing
      Select Case type
        Case LogInfo.eLogType.TellRecv : r = typeTellRecvRegex
        Case LogInfo.eLogType.TellSend : r = typeTellSendRegex
        Case LogInfo.eLogType.Chat : r = typeChatRegex
        Case Else
      End Select
      Return r
    End Function
  End Class

  '' ログ１行の文字情報を意味毎に分解し格納する構造体
  Friend Class LogInfo
    '' 発言者部分を左寄せするためのバイト数
    Private Const CON_PART_LEFT_LENGTH As Integer = 16

    '' 日付時刻文字列
    Friend LogDateTime As String
    Friend LogTime As String
    '' t/p/g
    Friend Type As eLogType
    '' 色情報
    Friend RGB As String
    '' 発言者
    Friend Talker As String
    '' つぶやき部分
    Friend Message As String
    '' ログ行HTML
    Friend LineHtml As String
    Friend LineHtmlDT As String
    '' ログ行Text
    Friend LineText As String
    '' ログ行Text 時間付き
    Friend LineTextT As String
    '' ログ行Text 日付時刻付き
    Friend LineTextDT As String
    '' ログ行の発言者部分
    Friend LeftPart As String
    Friend IsCalled As Boolean = False
    Friend IsFilterd As Boolean = False
    Friend CallAction As Config.CallAction = Nothing

    ''' <summary>
    ''' Both the placeholder stamp and any text TryParse rejects give DateTime.MinValue.
    ''' </summary>
    Friend ReadOnly Property LogDateTimeDT As DateTime
      Get
        Dim result As DateTime
        '' ゲーム側がハングアップすると"----/--/-- --:--:--"となることがある
        If LogDateTime = "----/--/-- --:--:--" Then
          Return DateTime.MinValue
        Else
          If Not DateTime.TryParse(LogDateTime, result) Then Return DateTime.MinValue
          Return result
        End If
      End Get
    End Property

    Friend Sub Initialize(ByVal logLineHtml As String, ByVal detectTime As DateTime)
      '' ①ログ行を渡されたら、
      logLineHtml = logLineHtml.Replace(vbCrLf, "") ' 最後に勝手に入れられる改行コードは消す
      '' ②それが拡張/通常か聞いておく必要がない
      '' ③とりあえず検知時刻情報を付加する
      Dim detectStr As String
      ' A MinValue detect time gets the placeholder stamp, which LogDateTimeDT maps back to
      ' MinValue.
      If detectTime = DateTime.MinValue OrElse detectTime = Nothing Then
        detectStr = "----/--/-- --:--:--"
      Else
        detectStr = detectTime.ToString("yyyy/MM/dd HH:mm:ss")
      End If
      Me.LineHtml = logLineHtml
      ' Index 22 is just past the opening tag <FONT color="#rrggbb">, which is 22 characters when
      ' the RGB has seven, so the stamp "[yyyy/MM/dd HH:mm:ss] " lands at the start of the text.
      Me.LineHtmlDT = String.Format("{0}[{1}] {2}", logLineHtml.Substring(0, 22), detectStr, logLineHtml.Substring(22))
      '' ④分割する
      LogSplit(Me.LineHtmlDT)
    End Sub

    Friend Sub Initialize(ByVal logLineHtmlDT As String)
      logLineHtmlDT = logLineHtmlDT.Replace(vbCrLf, "") ' 最後に勝手に入れられる改行コードは消す
      Me.LineHtmlDT = logLineHtmlDT
      ''後ろに入っている時刻情報を消す
      Me.LineHtml = logLineHtmlDT.Substring(0, 22) & logLineHtmlDT.Substring(44)
      LogSplit(Me.LineHtmlDT)
    End Sub

    ''' <summary>
    ''' Only Message goes into the line, without Talker or its delimiter.
    ''' </summary>
    Friend Function CreateLogLineHtml() As String
      Dim format As String = "<FONT color=""{0}"">{1}</FONT><BR>"
      ' The text is encoded again (&amp; first) so that HTMLDecode gives back the same Message.
      Dim html As String = _
         String.Format(format, Me.RGB, Me.Message.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"))
      Return html
    End Function

    Friend Function CreateLogLineHtmlDT() As String
      ' LogDateTime is 19 characters, so "[...] " makes the 22 characters that the one-argument
      ' Initialize strips after index 22.
      Dim format As String = "<FONT color=""{0}"">[{2}] {1}</FONT><BR>"
      Dim html As String = _
         String.Format(format, Me.RGB, Me.Message.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"), Me.LogDateTime)
      Return html
    End Function

    Private Sub LogSplit(ByVal logLineHtmlDT As String)
      ' Offset 13 is just after <FONT color=", so this reads the seven characters of "#rrggbb".
      Me.RGB = logLineHtmlDT.Substring(13, 7)
      Dim lText As String = HTMLDecode(logLineHtmlDT)
      Me.LineTextDT = lText
      ' After decoding, lText starts with the 22-character stamp: index 1 holds the 19-character
      ' date and time, index 12 the eight-character HH:mm:ss, and index 22 the text itself.
      Me.LineTextT = "[" & lText.Substring(12)
      Me.LineText = lText.Substring(22)
      Me.LogDateTime = lText.Substring(1, 19)
      Me.LogTime = lText.Substring(12, 8)

      Dim format As String = ""
      Dim Found As Boolean
      Dim s As String
      Dim rx As Regex
      Dim result As Match

      s = Me.LineText
      Found = False

      ' Order matters here, because the Chat pattern stops at the first ">" and would also match
      ' tell lines; for ">> Bob>hi" Chat gives an empty talker, while TellSend gives talker "Bob"
      ' and message "hi".
      If Not Found Then
        rx = LogInfoRegex.TypeRegex(eLogType.TellRecv)
        result = rx.Match(s)
        If result.Success Then
          Found = True
          Type = eLogType.TellRecv
          ' Message is everything after the whole match, so the delimiter is not part of it.
          Message = s.Substring(result.Value.Length)
          Talker = result.Groups(1).ToString
          format = "{0} >>"
        End If
      End If
      If Not Found Then
        rx = LogInfoRegex.TypeRegex(eLogType.TellSend)
        result = rx.Match(s)
        If result.Success Then
          Found = True
          Type = eLogType.TellSend
          Message = s.Substring(result.Value.Length)
          Talker = result.Groups(1).ToString
          format = ">> {0}"
        End If
      End If
      If Not Found Then
        rx = LogInfoRegex.TypeRegex(eLogType.Chat)
        result = rx.Match(s)
        If result.Success Then
          Found = True
          Type = eLogType.Chat
          Message = s.Substring(result.Value.Length)
          Talker = result.Groups(1).ToString
          format = "{0}"
        End If
      End If
      '' マッチしなかった場合は通常ログと解釈
      If Not Found Then
        ' Only a line with no ">" reaches this point, since the Chat pattern matches any line
        ' containing one.
        Found = True
        Type = eLogType.Log
        Message = s
        Talker = String.Empty
        format = ""
      End If
      If format = "" Then
        ' Plain log lines have no talker, so LeftPart is just the time.
        Me.LeftPart = String.Format("[{0}] ", Me.LogTime)
      Else
        Dim part As String = String.Format(format, Talker)
        ' Width is counted in Shift_JIS bytes, so full-width characters count double: "Bob >>" is
        ' 6 bytes and gets 10 spaces, "太郎 >>" is 7 bytes and gets 9, and a longer part is kept
        ' whole, not cut.
        part = PadRight(part, CON_PART_LEFT_LENGTH, " "c)
        Me.LeftPart = String.Format("[{0}] {1}：", Me.LogTime, part)
      End If
    End Sub

    Private Function HTMLDecode(ByVal expression As String) As String
      Dim result As String = expression
      ' The first 22 characters are the opening font tag.
      result = result.Remove(0, 22)
      ' The closing tag goes before the lone <BR> so the line end leaves no newline; &amp; is
      ' decoded last so "&amp;lt;" ends as "&lt;", not "<".
      result = result.Replace("</FONT><BR>", "")
      result = result.Replace("<BR>", vbCrLf)
      result = result.Replace("&nbsp;", " ")
      result = result.Replace("&lt;", "<")
      result = result.Replace("&gt;", ">")
      result = result.Replace("&quot;", """")
      result = result.Replace("&#92;", "\")
      result = result.Replace("&amp;", "&")
      Return result
    End Function

    ''' <summary>
    ''' byteLength is converted with CDbl, and expression comes back unchanged when it already takes
    ''' that many bytes or more.
    ''' </summary>
    Friend Function PadRight(ByVal expression As String, ByVal byteLength As String, Optional ByVal padChar As Char = " "c) As String
      Dim padLen As Integer
      Dim result As String = String.Empty
      Dim byteCount As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(expression)
      padLen = CDbl(byteLength) - byteCount
      If padLen <= 0 Then
        Return expression
      Else
        result = expression & "".PadRight(padLen, padChar)
      End If
      Return result
    End Function

    Friend Enum eLogType
      None
      Chat
      TellSend
      TellRecv
      Log
    End Enum

    ''' <summary>
    ''' Works on displayed text rather than HTML, so RGB comes from the Color argument and LineText
    ''' keeps the whole input, time included.
    ''' </summary>
    Public Shared Function LogSplitForContextMenu(ByVal logLine As String, ByVal color As Color) As LogInfo
      '' 旧ロジックが入っているがすてる
      Dim s As String = logLine
      Dim li As New LogInfo()
      li.Message = ""
      li.Talker = ""
      li.LineText = ""
      li.RGB = L3.Util.Colors.ColorToRGB(color)

      Dim timeRegex As Regex
      Dim Found As Boolean
      Dim result As Match
      Dim rx As Regex
      li.LineText = s

      '' 先頭の時刻部分を削る
      timeRegex = New Regex("^(\[(\d){2}:(\d){2}:(\d){2}\] .|\[--:--:--\] .)")
      If timeRegex.Match(s).Success Then
        s = s.Substring("[--:--:--] ".Length)
      End If

      Found = False
      If Not Found Then
        ' (.+?) is lazy, so the split falls at the first "："; the message may hold more.
        rx = New Regex("^(.+?)? >>( *)?：")
        result = rx.Match(s)
        If result.Success Then
          Found = True
          li.Type = LogInfo.eLogType.TellRecv
          li.Message = s.Substring(result.Value.Length)
          ' Trim drops the padding around the name, so "Bob >>          ：hi" gives talker "Bob"
          ' and message "hi".
          li.Talker = result.Groups(1).ToString.Trim
        End If
      End If
      If Not Found Then
        rx = New Regex("^>> (.+?)?：")
        result = rx.Match(s)
        If result.Success Then
          Found = True
          li.Type = LogInfo.eLogType.TellSend
          li.Message = s.Substring(result.Value.Length)
          li.Talker = result.Groups(1).ToString.Trim
        End If
      End If
      If Not Found Then
        ' This pattern matches any line with a "：", so it must stay after the two tell patterns.
        rx = New Regex("^(.+?)?：")
        result = rx.Match(s)
        If result.Success Then
          Found = True
          li.Type = LogInfo.eLogType.Chat
          li.Message = s.Substring(result.Value.Length)
          li.Talker = result.Groups(1).ToString.Trim
        End If
      End If

      If Not Found Then
        Found = True
        li.Type = LogInfo.eLogType.Log
        li.Message = s
        li.Talker = String.Empty
      End If

      Return li
    End Function
  End Class

  '' ログ文字情報入れ配列
  Class LogLines
    Private _detectTime As DateTime
    Private _logLines As List(Of LogInfo)
    Private _isFromSaveFile As Boolean
    Private _isFirstRead As Boolean

    ''' <summary>
    ''' Save-file lines already carry their stamp, so DetectTime is used only for live lines.
    ''' </summary>
    Sub New(ByVal DetectTime As DateTime, ByVal LogLines As List(Of String), ByVal IsFromSaveFile As Boolean, ByVal IsFirstRead As Boolean)
      Me._detectTime = DetectTime
      Me._isFromSaveFile = IsFromSaveFile
      Me._isFirstRead = IsFirstRead
      Me._logLines = New List(Of LogInfo)
      If IsFromSaveFile Then
        For Each line As String In LogLines
          Dim li As New LogInfo
          li.Initialize(line)
          Me._logLines.Add(li)
        Next
      Else
        For Each line As String In LogLines
          Dim li As New LogInfo
          li.Initialize(line, DetectTime)
          Me._logLines.Add(li)
        Next
      End If
    End Sub
    ''' <summary>
    ''' Returns the list itself, so callers that change it change this object.
    ''' </summary>
    Friend ReadOnly Property Lines() As List(Of LogInfo)
      Get
        Return Me._logLines
      End Get
    End Property
    Friend ReadOnly Property IsFromSaveFile() As Boolean
      Get
        Return Me._isFromSaveFile
      End Get
    End Property
    Friend ReadOnly Property IsFirstRead() As Boolean
      Get
        Return Me._isFirstRead
      End Get
    End Property
  End Class
End Namespace
