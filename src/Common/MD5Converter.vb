Imports System.Security.Cryptography

Namespace Common
Public Class md5Converter

    Public Shared Function GetStringMD5Hash(ByVal str As String) As String

        Dim my_md5Hash As String = ""

        Try
            Dim my_md5 As New Security.Cryptography.MD5CryptoServiceProvider()

            ' UTF-8 makes the hash independent of the system code page. A Nothing string throws.
            Dim data As Byte() = my_md5.ComputeHash( _
                System.Text.Encoding.UTF8.GetBytes(str))

            ' The 16 hash bytes become 32 lowercase hex characters once BitConverter's dashes are
            ' removed.
            my_md5Hash = System.BitConverter.ToString(data).ToLower().Replace("-", "")

        Catch ex As Exception

            Throw ex

        Finally

        End Try

        Return my_md5Hash
    End Function

    Public Shared Function GetFileMD5Hash(ByVal path As String) As String

        Dim my_md5Hash As String = ""

        Dim fStream As System.IO.FileStream = Nothing

        Try
            ' Only an existing file can be opened; a missing path throws. It is opened for reading
            ' only, and a file another process has open for writing can still be read.
            fStream = New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

            Dim my_md5 As New Security.Cryptography.MD5CryptoServiceProvider()

            Dim data As Byte() = my_md5.ComputeHash(fStream)

            my_md5Hash = System.BitConverter.ToString(data).ToLower().Replace("-", "")

        Catch ex As Exception

            Throw ex

        Finally

            ' The stream is closed whether hashing succeeded or threw.
            If fStream Is Nothing = False Then

                fStream.Close()
                fStream.Dispose()
                fStream = Nothing

            End If

        End Try

        Return my_md5Hash
    End Function

End Class
End Namespace
