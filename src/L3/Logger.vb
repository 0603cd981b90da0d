' Writes level-filtered, tab-separated trace lines to a UTF-8 text file, using settings that
' callers set in shared fields before logging. Initialize clears an existing file, and each Log
' call then appends one line with the time, the level and the calling method.
Namespace L3
	Friend Class Logger

        ''' <summary>
        ''' Integer.MinValue turns logging off; any other value is the lowest level that Log writes.
        ''' </summary>
        Friend Shared LogLevel As Integer = Integer.MinValue
        Friend Shared FilePath As String = ""
        Friend Shared DirectoryCreate As Boolean = False


		''' <summary>
		''' Returns False only when an existing file at FilePath cannot be deleted; a missing file
		''' or a blank path gives True.
		''' </summary>
		<System.Diagnostics.DebuggerStepThrough()> Friend Shared Function Initialize() As Boolean

			Try
                If IO.File.Exists(FilePath) Then
                    IO.File.Delete(FilePath)
                End If
			Catch e As Exception
				Return (False)
			End Try

			Return (True)
		End Function

		<System.Diagnostics.DebuggerStepThrough()> Friend Shared Function Log(ByVal LogLevel As Integer, ByVal Message As String) As Boolean

			Dim objFileWriter As IO.StreamWriter = Nothing

			Try

                If Logger.LogLevel = Integer.MinValue Then
                    Return True
                End If

                ' Levels below the threshold are dropped but still report success. For example,
                ' threshold 2 skips Log(1, ...) and writes Log(3, ...).
                If Logger.LogLevel > LogLevel Then
                    Return True
                End If

				' Frame 1 is the method that called Log, so the line names the caller rather than
				' the logger.
				Dim objStack As New Diagnostics.StackFrame(1)
				Dim sCallerClass As String = objStack.GetMethod.ReflectedType.FullName
				Dim sCallerMember As String = objStack.GetMethod.Name

				Const sFormat As String = "{0:HH.mm.ss.fff} {1} [{2}.{3}] {4}"
				Dim sResult As String = ""
				' Spaces in the format become tabs, so the fields are time, level, [Class.Method]
				' and message.
				sResult = String.Format(sFormat.Replace(" ", ControlChars.Tab), Date.Now, LogLevel, sCallerClass, sCallerMember, Message)

                If Not FilePath.Trim = "" Then
                    Dim sDirectoryPath As String = IO.Path.GetDirectoryName(FilePath)

                    ' When DirectoryCreate is False, a missing folder makes the StreamWriter
                    ' throw, and Log returns False.
                    If Not IO.Directory.Exists(sDirectoryPath) AndAlso DirectoryCreate Then
                        IO.Directory.CreateDirectory(sDirectoryPath)
                    End If

                    Const sEncode As String = "UTF-8"
                    objFileWriter = New IO.StreamWriter(FilePath, True, System.Text.Encoding.GetEncoding(sEncode))
                    objFileWriter.WriteLine(sResult)
                    objFileWriter.Flush()
                    objFileWriter.Close()
                    objFileWriter = Nothing
                End If

			Catch e As Exception
				Return False
			Finally
				If objFileWriter IsNot Nothing Then
					objFileWriter.Flush()
					objFileWriter.Close()
					objFileWriter = Nothing
				End If
			End Try

            Return True
        End Function

    End Class

End Namespace
