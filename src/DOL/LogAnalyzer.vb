' Turns raw log lines into LogInfo records. LogSplit strips the font-color prefix and the footer
' tag, decodes HTML entities, and classifies the line as received, sent, chat or plain log by its
' talker marker. It then builds a display form whose talker column is padded to a fixed Shift_JIS
' byte width. LogSplitForContextMenu parses such display lines back into talker and message, and
' IsResumeNextLine tells whether a raw line continues on the next one.
Imports System.Text.RegularExpressions
Imports JALMERIX.DOL

Namespace DOL
    Public Class logAnalyzer
        ''' <summary>
        ''' Width of the talker column measured in Shift_JIS bytes, in which a full-width character
        ''' counts 2.
        ''' </summary>
        Private Const TarkerLength As Integer = 16

        ''' <summary>
        ''' The members after Chat take the next values in turn: Send 2, Recv 3, Log 4.
        ''' </summary>
        Public Enum eLogType
            None = 0
            Chat = 1
            Send
            Recv
            Log
        End Enum

        Public Structure LogInfo
            Public RGB As String
            Public Log As String
            Public Type As eLogType
            Public Talker As String
            Public Message As String
            Public FormattedLog As String
            Public FormattedLogLeftPart As String
            Public FormattedLogRightPart As String
        End Structure

        Public Shared Function LogSplit(ByVal logLine As String) As LogInfo
            Dim line As String = logLine
            Dim log As New LogInfo

            line = line.Replace(vbCrLf, "")
            'A line contains RGB or not.
            Dim rrggbb As String = ""
            ' Assumes the line has at least 12 characters; a shorter line throws
            ' ArgumentOutOfRangeException.
            If line.Substring(0, 12) = "<FONT color=" Then
                ' Skips the 12-character tag and two more characters, then takes the six hex
                ' digits.
                rrggbb = line.Substring(14, 6).ToLower()
                log.RGB = rrggbb
            End If
            'Remove RGB info
            If line.Substring(0, 12) = "<FONT color=" Then
                ' Drops 12 + 2 + 6 + 2 = 22 characters, the whole opening tag; a prefix like <FONT
                ' color="#ff0000"> is exactly 22 characters long.
                line = line.Substring(22)
            End If
            'Remove Footer
            Dim LineRight As String = Right(line, 11).ToUpper()
            ' The comparison ignores case because both sides are uppercased, and Right returns the
            ' whole line when it is shorter than 11 characters.
            If LineRight = "</FONT><BR>" Then
                line = line.Substring(0, line.Length - 11)
            End If

            ' Any line break left inside the entry becomes a real newline.
            line = line.Replace("<BR>", vbCrLf)
            line = line.Replace("&nbsp;", " ")
            line = line.Replace("&lt;", "<")
            line = line.Replace("&gt;", ">")
            line = line.Replace("&quot;", """")
            line = line.Replace("&#92;", "\")
            ' &amp; is decoded last so "&amp;lt;" becomes "&lt;" and not "<".
            line = line.Replace("&amp;", "&")

            log.Log = line

            'receive > ハート(NPC名) >>>：
            'send >> ハート >：
            'chat(Leftside) ハート>：
            'chat(Rightside) >ハート：
            'Use RegEx
            Dim isMatchFinished As Boolean = False
            ' Order matters: the chat pattern "^(.+?)?>" would also match received and sent lines,
            ' so the more specific patterns are tried first.
            If isMatchFinished = False Then
                'receive
                Dim regMatchRecv As Regex = New Regex("^(.+?)? >>>")
                Dim matchRecv As Match = regMatchRecv.Match(line)
                If matchRecv.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Recv
                    ' The message starts right after the matched marker, so a character following
                    ' the marker, such as "：", stays in Message.
                    log.Message = line.Substring(matchRecv.Value.Length)
                    log.Talker = matchRecv.Groups(1).ToString()
                End If
            End If

            If isMatchFinished = False Then
                'send
                Dim regMatchSend As Regex = New Regex("^>> (.+?)?>")
                Dim matchSend As Match = regMatchSend.Match(line)
                If matchSend.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Send
                    log.Message = line.Substring(matchSend.Value.Length)
                    log.Talker = matchSend.Groups(1).ToString()
                End If
            End If

            If isMatchFinished = False Then
                'chat
                Dim regMatchChat As Regex = New Regex("^(.+?)?>")
                Dim matchChat As Match = regMatchChat.Match(line)
                If matchChat.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Chat
                    log.Message = line.Substring(matchChat.Value.Length)
                    log.Talker = matchChat.Groups(1).ToString()
                End If
            End If

            If isMatchFinished = False Then
                'Other logs
                isMatchFinished = True
                ' Lines without any marker keep the whole text as the message and an empty talker.
                log.Type = eLogType.Log
                log.Message = line
                log.Talker = String.Empty
            End If

            'Create formatted log
            Dim fmt As String = String.Empty
            Dim talkerName As String = String.Empty
            Dim messageMark As String = String.Empty
            ' Received lines show "talker >>" and sent lines show ">> talker". Plain logs use only
            ' the message ("{1}") and an empty left part.
            Select Case log.Type
                Case eLogType.Recv
                    talkerName = log.Talker & " >>"
                    fmt = "{0}" & "：" & "{1}"
                    messageMark = "{0}" & "："
                Case eLogType.Send
                    talkerName = ">> " & log.Talker
                    fmt = "{0}" & "：" & "{1}"
                    messageMark = "{0}" & "："
                Case eLogType.Chat
                    talkerName = log.Talker
                    fmt = "{0}" & "：" & "{1}"
                    messageMark = "{0}" & "："
                Case eLogType.Log
                    fmt = "{1}"
                    messageMark = ""
            End Select
            ' Pads to 16 bytes but never truncates; for example, "Alice >>" is 8 bytes and gets 8
            ' spaces.
            talkerName = PadRight(talkerName, TarkerLength)
            log.FormattedLog = String.Format(fmt, talkerName, log.Message)
            log.FormattedLogLeftPart = String.Format(messageMark, talkerName)
            log.FormattedLogRightPart = log.Message

            Return log
        End Function

        ''' <summary>
        ''' Parses a line in the display form built by LogSplit (talker padding, then "："), as shown
        ''' in a list. It takes the row color from the color argument instead of from the text.
        ''' </summary>
        Public Shared Function LogSplitForContextMenu(ByVal logLine As String, ByVal color As System.Drawing.Color) As LogInfo
            Dim line As String = logLine
            Dim log As New LogInfo
            log.Message = ""
            log.Talker = ""
            log.Log = ""
            log.RGB = Common.Colors.ColorToRGB(color).ToLower()

            log.Log = line

            'Remove time
            Dim timeRegex As Regex = New Regex("^(\[(\d){2}:(\d){2}:(\d){2}\] .|\[--:--:--\] .)")
            If timeRegex.Match(line).Success Then
                ' Both stamp forms are 11 characters long, so one fixed length removes either of
                ' them.
                line = line.Substring("[--:--:--] ".Length)
            End If

            'A line contains talker info or not.
            Dim m As Match
            Dim r As Regex
            Dim isMatchFinished As Boolean = False
            If isMatchFinished = False Then
                'NPC話す
                r = New Regex("^(.+?)? >>( *)?：")
                m = r.Match(line)
                If m.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Recv
                    log.Message = line.Substring(m.Value.Length)
                    log.Talker = m.Groups(1).ToString().Trim()
                End If
            End If

            If isMatchFinished = False Then
                'プレイヤー話す
                r = New Regex("^>> (.+?)?：")
                m = r.Match(line)
                If m.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Send
                    log.Message = line.Substring(m.Value.Length)
                    log.Talker = m.Groups(1).ToString().Trim()
                End If
            End If

            If isMatchFinished = False Then
                'プレイヤー囁く？
                r = New Regex("^(.+?)?：")
                m = r.Match(line)
                If m.Success Then
                    isMatchFinished = True
                    log.Type = eLogType.Chat
                    log.Message = line.Substring(m.Value.Length)
                    log.Talker = m.Groups(1).ToString().Trim()
                End If
            End If

            If isMatchFinished = False Then
                'その他(=ログ)
                isMatchFinished = True
                log.Type = eLogType.Log
                log.Message = line
                log.Talker = String.Empty
            End If

            Return log
        End Function

        ''' <summary>
        ''' Returns True when the entry continues on the next raw line, that is, when this line does
        ''' not end with the "&lt;/FONT&gt;&lt;BR&gt;" footer.
        ''' </summary>
        Public Shared Function IsResumeNextLine(ByVal line As String) As Boolean
            line = line.Replace(vbCrLf, "")

            'Remove Footer
            Dim lineRight As String = Right(line, 11).ToUpper()
            If lineRight = "</FONT><BR>" Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 指定した文字列のBYTE数を返す
        ''' </summary>
        Public Shared Function GetByteCount(ByVal target As String) As Integer
            Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(target)
        End Function

        ''' <summary>
        ''' byte単位で末尾にスペースとか詰める
        ''' 文字列を固定のBYTE数にする関数
        ''' (ただしShift JISに存在しない文字は考慮しない）
        ''' </summary>
        ''' <param name="target">元になる文字列</param>
        ''' <param name="byteLength">Byte length</param>
        ''' <param name="padChar">埋める文字(省略可)</param>
        Public Shared Function PadRight(ByVal target As String, ByVal byteLength As String, Optional ByVal padChar As Char = " "c) As String
            ' byteLength is a String and is converted with CInt, so it must hold a number; an
            ' Integer argument such as TarkerLength is converted to text implicitly.
            Dim result As String = String.Empty
            Dim byteCount As Integer = GetByteCount(target)

            Dim rightPadding As Integer = CInt(byteLength) - byteCount
            ' Names of byteLength bytes or more come back unchanged, never cut.
            If 0 >= rightPadding Then
                Return target
            Else
                result = target & "".PadRight(rightPadding, padChar)
                Return result
            End If
        End Function
    End Class
End Namespace
