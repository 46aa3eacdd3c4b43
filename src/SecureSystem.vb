Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' One-way digest of a password: DoLogIN compares the stored CurrentPassword with the digest of
''' the typed password, so the same text always gives the same string.
''' </summary>
Public Class SecureSystem
    Public Function EncryptStringPP(text As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(text)))
        End Using
    End Function
End Class
