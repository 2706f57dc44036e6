Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Hashes the master password for the service, and protects the stored profile with the plain
''' password: AES with a key derived from it, so a wrong password cannot read the profile.
''' </summary>
Public Class Encription

    ''' <summary>
    ''' The SHA-256 digest of the password, as lowercase hex.
    ''' </summary>
    Public Shared Function HashPassword(ByVal password As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(password))).Replace("-", "").ToLower()
        End Using
    End Function

    ''' <summary>
    ''' Base64 of a random salt, a random IV and the AES cipher text of the text.
    ''' </summary>
    Public Shared Function Encrypt(ByVal text As String, ByVal password As String) As String
        Dim salt(15) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(salt)
        End Using
        Using aes As Aes = CreateAes(password, salt)
            aes.GenerateIV()
            Using ms As New MemoryStream()
                ms.Write(salt, 0, salt.Length)
                ms.Write(aes.IV, 0, aes.IV.Length)
                Using cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim data As Byte() = Encoding.UTF8.GetBytes(text)
                    cs.Write(data, 0, data.Length)
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Reverses Encrypt. A wrong password throws a CryptographicException.
    ''' </summary>
    Public Shared Function Decrypt(ByVal content As String, ByVal password As String) As String
        Dim data As Byte() = Convert.FromBase64String(content)
        Dim salt(15) As Byte, iv(15) As Byte
        Array.Copy(data, 0, salt, 0, 16)
        Array.Copy(data, 16, iv, 0, 16)
        Using aes As Aes = CreateAes(password, salt)
            aes.IV = iv
            Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                Dim plain As Byte() = decryptor.TransformFinalBlock(data, 32, data.Length - 32)
                Return Encoding.UTF8.GetString(plain)
            End Using
        End Using
    End Function

    Private Shared Function CreateAes(ByVal password As String, ByVal salt As Byte()) As Aes
        Dim aes As Aes = Aes.Create()
        aes.Key = New Rfc2898DeriveBytes(password, salt, 1000).GetBytes(32)
        Return aes
    End Function
End Class
