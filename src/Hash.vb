Imports System.Security.Cryptography
Imports System.Text

Public Class Hash
    ''' <summary>
    ''' Returns the MD5 of the text's UTF-8 bytes as 32 lowercase hexadecimal digits.
    ''' </summary>
    Public Function GetMD5Hash(text As String) As String
        Using Hasher As MD5 = MD5.Create()
            Dim Bytes As Byte() = Hasher.ComputeHash(Encoding.UTF8.GetBytes(text))
            Dim Result As New StringBuilder(Bytes.Length * 2)
            For Each b As Byte In Bytes
                Result.Append(b.ToString("x2"))
            Next
            Return Result.ToString()
        End Using
    End Function
End Class
