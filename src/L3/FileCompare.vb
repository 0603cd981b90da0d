' Decides whether two files have identical content by hashing each with MD5 and comparing the
' hashes as lowercase hex strings; an error opening or reading either file reaches the caller.
Imports System.Security.Cryptography
Imports System.IO

Namespace L3
Friend Class FileCompare

    Friend Shared Function IsSameByMD5(ByVal file1 As String, ByVal file2 As String) As Boolean

        Dim md5String1 As String = GetFileMD5Hash(file1)
        Dim md5String2 As String = GetFileMD5Hash(file2)

        If md5String1 = md5String2 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Shared Function GetFileMD5Hash(ByVal path As String) As String

        'ファイルの読み込み
        Dim fileStream As System.IO.FileStream = Nothing

        Dim hash As Byte()
        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = Nothing
        Dim hashString As String = ""

        Try
            ' FileShare.ReadWrite lets the file be hashed while another process still has it open
            ' for writing.
            fileStream = New System.IO.FileStream(path, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)

            'ハッシュ値を計算する
            md5 = New System.Security.Cryptography.MD5CryptoServiceProvider()
            hash = md5.ComputeHash(fileStream)

            'ハッシュ値を文字列に変換する
            hashString = System.BitConverter.ToString(hash).ToLower().Replace("-", "")


        Catch ex As Exception
            Throw ex

        Finally
            ' This cleanup runs whether or not hashing succeeded, so the file handle is released
            ' before any exception reaches the caller.
            If md5 IsNot Nothing Then md5.Dispose()
            If fileStream IsNot Nothing Then
                fileStream.Close()
                fileStream.Dispose()
                fileStream = Nothing
            End If
        End Try

        ' The result is 32 lowercase hex characters (16 MD5 bytes with the dashes removed); for
        ' example, BitConverter's "AB-01-…" becomes "ab01…", so equal content gives equal strings.
        Return hashString
    End Function


End Class
End Namespace
