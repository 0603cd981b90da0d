''' <summary>
''' Appends lines of the form "[LEVEL] HH:mm:ss.fff message" to a log file. Its path is the
''' executable path minus its last four characters, plus an underscore, the yyyyMMdd date fixed when
''' the class initialises, and ".log". DEBUG lines are skipped unless IsDebugMode is set. Each call
''' opens, appends to and closes the file.
''' </summary>
Friend Class Logger

    Public Enum eLogLevel
        DEBUG
        ERR
    End Enum

    Public Shared IsDebugMode As Boolean = False

    Public Shared LogFilePath As String = Application.ExecutablePath.Substring(0, Application.ExecutablePath.Length - 4) _
                                        + "_" + DateTime.Now.ToString("yyyyMMdd") + ".log"

    Public Shared Function Initialize() As Boolean
        Return True
    End Function

    Public Shared Sub Log(ByVal logLebel As eLogLevel, ByVal message As String)

        If (IsDebugMode = False) AndAlso (logLebel = eLogLevel.DEBUG) Then Exit Sub

        Dim logLevelToString As String = String.Empty

        Select Case logLebel
            Case eLogLevel.DEBUG
                logLevelToString = "DEBUG"
            Case eLogLevel.ERR
                logLevelToString = "ERROR"
        End Select

        Dim writer As New System.IO.StreamWriter(LogFilePath, True)

        writer.WriteLine(String.Format("[{0}] {1:HH:mm:ss.fff} {2}", logLevelToString, DateTime.Now, message))
        writer.Close()
    End Sub

End Class
