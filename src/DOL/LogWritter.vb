' Keeps a saved HTML copy of log lines. The first write creates the file with the header, the
' lines and the footer. Each later write overwrites the old footer with the new lines, followed by
' the same footer again. That overwrite relies on the byte length computed when FooterLines is
' set. So FooterLines, and HeaderLines for a new file, must be assigned before WriteLines is
' called.
Imports System.IO
Imports System.Text
Imports JALMERIX.L3

Namespace DOL
Class LogWritter

#Region "メンバー変数"
    Private _saveFilePath As String

#End Region

#Region "コンストラクタ"
    Friend Sub New(ByVal SaveFilePath As String)
        _saveFilePath = SaveFilePath

    End Sub
#End Region
#Region "プロパティ"
    Friend HeaderLines As List(Of String)
    Private _footerLines As List(Of String)
    Friend Property FooterLines() As List(Of String)
        Get
            Return _footerLines
        End Get
        Set(ByVal value As List(Of String))
            _footerLines = value
            Dim strFooterLinesAll As String = String.Empty
            For Each line As String In value
                strFooterLinesAll &= line & vbCrLf
            Next
            ' The count uses UTF-8 and CRLF endings, as both write paths do. For example, a single
            ' footer line "</BODY>" gives 7 + 2 = 9 bytes.
            _footerByteLength = StringToBytes(strFooterLinesAll).Length
        End Set
    End Property
    Private _footerByteLength As String
#End Region

#Region "メソッド"
    Friend Sub WriteLines(ByVal lines As List(Of LogInfo))
        L3.Logger.Log(LogLevels.Method, "Start")
        Util.CreateDirectory(System.IO.Path.GetDirectoryName(_saveFilePath))
        If System.IO.File.Exists(_saveFilePath) = False Then
            ' StreamWriter defaults to UTF-8 without a byte order mark. WriteLine ends lines with
            ' CRLF (set here, as the default follows the platform), so the footer written here has
            ' the length FooterLines computed.
            Dim writter As StreamWriter = New StreamWriter(_saveFilePath)
            writter.NewLine = vbCrLf
            For Each line As String In HeaderLines
                writter.WriteLine(line)
                L3.Logger.Log(LogLevels.WriteLog, line)
            Next
            For Each logInfo As LogInfo In lines
                Dim strLine As String = logInfo.LineHtmlDT
                writter.WriteLine(strLine)
                L3.Logger.Log(LogLevels.WriteLog, strLine)
            Next
            For Each line As String In FooterLines
                writter.WriteLine(line)
                L3.Logger.Log(LogLevels.WriteLog, line)
            Next
            writter.Close()
            writter.Dispose()
            writter = Nothing
        Else
            Dim fs As FileStream = New FileStream(_saveFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            ' Seeking back the footer's byte length from the end puts the write at the start of
            ' the old footer. What follows is the new lines plus the whole footer, which is never
            ' shorter than the old footer, so no old bytes remain past the new end. With no lines,
            ' the footer is rewritten unchanged.
            fs.Seek(_footerByteLength * -1, SeekOrigin.End)
            Dim bytes() As Byte
            For Each logInfo As LogInfo In lines
                Dim strLine As String = logInfo.LineHtmlDT
                bytes = StringToBytes(strLine & vbCrLf)
                fs.Write(bytes, 0, bytes.Length)
                fs.Flush()
                L3.Logger.Log(LogLevels.WriteLog, strLine)
            Next
            For Each line As String In FooterLines
                bytes = StringToBytes(line & vbCrLf)
                fs.Write(bytes, 0, bytes.Length)
                fs.Flush()
                L3.Logger.Log(LogLevels.WriteLog, line)
            Next
            fs.Close()
            fs.Dispose()
            fs = Nothing
        End If

        L3.Logger.Log(LogLevels.Method, "End")
    End Sub

    Private Function StringToBytes(ByVal str As String) As Byte()

        'UTF-8を表すEncodingオブジェクトを作成
        Dim utf8Enc As Encoding = Encoding.GetEncoding("UTF-8")
        'UTF-8で文字列をバイト型配列に変換する
        Dim result() As Byte
        ' GetBytes writes no byte order mark, so these counts match the bytes on disk.
        result = utf8Enc.GetBytes(str)

        Return result
    End Function
#End Region

End Class
End Namespace
