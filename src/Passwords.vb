Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Passwords are stored and compared only as this hash, so that the queries that match a user name and
''' password pair keep their form.
''' </summary>
Public Module Passwords
    ''' <summary>
    ''' PBKDF2 (HMAC-SHA256, 10000 rounds) of the password, salted with the user name, which is unique
    ''' and matched without regard to case; 44 characters of Base64.
    ''' </summary>
    Public Function Hash(ByVal UserName As String, ByVal Password As String) As String
        Using Pbkdf2 As New Rfc2898DeriveBytes(Password, Encoding.UTF8.GetBytes("knowYourSpacialty:" & UserName.ToLowerInvariant()), 10000, HashAlgorithmName.SHA256)
            Return Convert.ToBase64String(Pbkdf2.GetBytes(32))
        End Using
    End Function
End Module
