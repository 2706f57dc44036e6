Imports IxreTra.Managers
Imports System

''' <summary>
''' Static wrapper over one shared web service proxy. Each call sends only the HashPassword
''' result of the key, never the plain key itself.
''' </summary>
Public Class RemoteStorage
    Private Shared server As New IxreTra.com.ixretra.www.salmonserver()

    ''' <summary>
    ''' Creates a user on the server
    ''' </summary>
    ''' <param name="email">Email acting as user name of the new user</param>
    ''' <param name="key">openPassword acting as password of the new user</param>
    ''' <returns>Returns weather the new user was successfully created</returns>
    Public Shared Function AddUser(ByVal email As String, ByVal key As String) As Boolean
        Dim hashed As String = Encription.HashPassword(key)

        Try
            ' The email is sent as both of the first two arguments. Only a case-insensitive
            ' "ok" counts as success, and any exception gives False.
            Dim sRet As String = server.AddUser(email, email, hashed, "")
            If sRet.ToLower() <> "ok" Then Return False
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Shared Function Load(ByVal email As String, ByVal key As String) As String
        Dim hashed As String = Encription.HashPassword(key)
        Dim sRet As String
        Try
            ' Timeout is in milliseconds and is set on the shared proxy, so this 10 s limit
            ' also applies to every later call.
            server.Timeout = 1000 * 10
            sRet = server.Login(email, hashed, DateTime.Now.ToString())
        Catch ex As Exception
            ' Failures come back as a string starting with "Error:" instead of throwing, so
            ' callers must check the text.
            sRet = "Error:" & ex.Message
        End Try

        Return sRet
    End Function

    Public Shared Function Save(ByVal content As String, ByVal email As String, ByVal key As String) As String
        Dim hashed As String = Encription.HashPassword(key)

        Try
            Return server.UpdateProfile(email, hashed, content)
        Catch
            ' Unlike Load, the failure text here is the lowercase "error", with no message.
            Return "error"
        End Try
    End Function

    Public Shared Function ChangePassword(ByVal email As String, ByVal oldPass As String, ByVal newPass As String) As String
        Dim oldHashed As String = Encription.HashPassword(oldPass)
        Dim newHashed As String = Encription.HashPassword(newPass)
        Try
            ' The server's reply goes back to the caller, and a failure gives "error" as in Save.
            Return server.UpdateHash(email, oldHashed, newHashed)
        Catch
            Return "error"
        End Try
    End Function
End Class
