Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the user passwords kept in user_master. The same text always gives the same cipher
''' text, because login compares the stored value with Encrypt of the typed password, and
''' user_master shows it again through Decrypt.
''' </summary>
Public Class ClassPasswordEncrypt
    ' Placeholder pass phrase and salt for password encryption; set the product's real ones here.
    Private Shared ReadOnly PasswordKey As String = "PASSWORD_KEY_PLACEHOLDER"
    Private Shared ReadOnly PasswordSalt As Byte() = Encoding.ASCII.GetBytes("PASSWORD_SALT_PLACEHOLDER")

    ''' <summary>
    ''' UTF-8 keeps the Base64 result inside the nvarchar(50) Password column for passwords of up
    ''' to 31 ASCII characters.
    ''' </summary>
    Public Shared Function Encrypt(clearText As String) As String
        Dim clearBytes As Byte() = Encoding.UTF8.GetBytes(clearText)

        Using aesAlg As Aes = Aes.Create()
            Dim key As New Rfc2898DeriveBytes(PasswordKey, PasswordSalt)

            aesAlg.Key = key.GetBytes(32)
            aesAlg.IV = key.GetBytes(16)

            Using ms As New MemoryStream()
                Using cs As New CryptoStream(ms, aesAlg.CreateEncryptor(), CryptoStreamMode.Write)
                    cs.Write(clearBytes, 0, clearBytes.Length)
                    cs.Close()
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Text that Encrypt did not produce (e.g. a password stored in plain text) throws.
    ''' </summary>
    Public Shared Function Decrypt(cipherText As String) As String
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)

        Using aesAlg As Aes = Aes.Create()
            Dim key As New Rfc2898DeriveBytes(PasswordKey, PasswordSalt)

            aesAlg.Key = key.GetBytes(32)
            aesAlg.IV = key.GetBytes(16)

            Using ms As New MemoryStream()
                Using cs As New CryptoStream(ms, aesAlg.CreateDecryptor(), CryptoStreamMode.Write)
                    cs.Write(cipherBytes, 0, cipherBytes.Length)
                    cs.Close()
                End Using
                Return Encoding.UTF8.GetString(ms.ToArray())
            End Using
        End Using
    End Function
End Class
