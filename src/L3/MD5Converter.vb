' Produces MD5 digests as 32-character lowercase hex strings, one from the UTF-8 bytes of a string
' and one from a file's contents.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace L3
	Public Class MD5Converter

		Public Shared Function GetStringMD5Hash(ByVal str As String) As String

			Dim sReturn As String = ""

			Try
				Dim md5 As New MD5CryptoServiceProvider
				Dim bytes As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(str))
				' BitConverter gives pairs such as "0A-1B"; lowering the case and removing the
				' dashes gives "0a1b".
				sReturn = BitConverter.ToString(bytes).ToLower.Replace("-", "")

			Catch ex As Exception
				Throw ex
			Finally
			End Try

			Return sReturn
		End Function

		Public Shared Function GetFileMD5Hash(ByVal path As String) As String

			Dim sReturn As String = ""
			Dim fs As FileStream = Nothing

			Try
				' Opened for reading only; ReadWrite sharing lets a file that another process still
				' has open for writing be read.
				fs = New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
				Dim md5 As New MD5CryptoServiceProvider
				' ComputeHash reads the stream in blocks, so the whole file is never held in
				' memory at once.
				Dim bytes As Byte() = md5.ComputeHash(fs)
				sReturn = BitConverter.ToString(bytes).ToLower.Replace("-", "")

			Catch ex As Exception
				Throw ex
			Finally
				' The stream is closed on both success and failure, and any exception still
				' reaches the caller.
				If fs IsNot Nothing Then
					fs.Close()
					fs.Dispose()
					fs = Nothing
				End If
			End Try

			Return sReturn
		End Function
	End Class

End Namespace
