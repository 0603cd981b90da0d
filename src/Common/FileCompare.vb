' Decides whether two files have the same content by comparing lowercase hex MD5 digests of both.
' Each file is read in full on every call. Open or read errors are rethrown to the caller of
' IsSame.
Imports System.IO
Imports System.Security.Cryptography

Namespace Common
    Friend Class FileCompare
        Friend Shared Function IsSame(ByVal file1 As String, ByVal file2 As String) As Boolean
            Dim md5file1 As String = GetFileMD5Hash(file1)
            Dim md5file2 As String = GetFileMD5Hash(file2)

            If md5file1 = md5file2 Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Shared Function GetFileMD5Hash(ByVal path As String) As String
            Dim fs As FileStream = Nothing
            Dim md5 As MD5CryptoServiceProvider = Nothing
            Dim MD5hash As String = ""
            Try
                ' FileShare.ReadWrite lets a file that another process still has open for writing
                ' be read.
                fs = New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                md5 = New MD5CryptoServiceProvider
                Dim hashData() As Byte = md5.ComputeHash(fs)
                ' The 16 hash bytes become 32 lowercase hex characters with the dashes removed, so
                ' the two digests compare as plain strings.
                MD5hash = BitConverter.ToString(hashData).ToLower().Replace("-", "")
            Catch ex As Exception
                Throw ex
            Finally
                ' Disposes the hasher and the stream whether or not hashing succeeded.
                If md5 IsNot Nothing Then md5.Dispose()
                If fs Is Nothing = False Then
                    fs.Close()
                    fs.Dispose()
                    fs = Nothing
                End If
            End Try

            Return MD5hash
        End Function
    End Class
End Namespace
