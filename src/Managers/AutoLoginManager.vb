Imports System.IO
Imports System.Security.Cryptography
Imports IxreTra.Profile

Namespace Managers
''' <summary>
''' Single instance that keeps the logged-in user's saved logins. The profile is the logins' XML,
''' protected with the master password, kept in a local .lo file or on the IxreTra service through
''' RemoteStorage.
''' </summary>
Public Class AutoLoginManager

    Private Shared s_Instance As New AutoLoginManager()
    Public Shared ReadOnly Property Instance() As AutoLoginManager
        Get
            Return s_Instance
        End Get
    End Property

    ''' <summary>
    ''' One list for the whole session: loading refills it, so holders of it see the new logins.
    ''' </summary>
    Private m_LoginInfos As New LoginInfos()
    ''' <summary>
    ''' The e-mail or the .lo file path of the logged-in user; Nothing while logged out.
    ''' </summary>
    Private m_Source As String
    Private m_Password As String
    Private m_IsRemote As Boolean

    Public ReadOnly Property LoginInfos() As LoginInfos
        Get
            Return m_LoginInfos
        End Get
    End Property

    ''' <summary>
    ''' Reads the profile of source, an e-mail on the service when isRemote, else a .lo file.
    ''' Returns "OK" with LoginInfos filled, or the reason it failed.
    ''' </summary>
    Public Function LoadInfo(ByVal password As String, ByVal source As String, ByVal isRemote As Boolean) As String
        Try
            Dim content As String
            If isRemote Then
                content = RemoteStorage.Load(source, password)
                If content.StartsWith("Error") Then Return content
            Else
                content = File.ReadAllText(source)
            End If
            ' A new remote account holds an empty profile.
            m_LoginInfos.DeSerializeXml(If(content = "", "", Encription.Decrypt(content, password)))
        Catch ex As CryptographicException
            Return "Wrong password !"
        Catch ex As Exception
            Return ex.Message
        End Try

        m_Source = source
        m_Password = password
        m_IsRemote = isRemote
        Return "OK"
    End Function

    ''' <summary>
    ''' Writes the protected profile back where it was loaded from. Returns False when it failed.
    ''' </summary>
    Public Function SaveLoginInfo() As Boolean
        If m_Source Is Nothing Then Return False
        Try
            Dim content As String = Encription.Encrypt(m_LoginInfos.SerializeXml(), m_Password)
            If m_IsRemote Then
                Return RemoteStorage.Save(content, m_Source, m_Password).ToLower() = "ok"
            End If
            File.WriteAllText(m_Source, content)
            Return True
        Catch ex As Exception
            Logger.[Error]("Failed to save login information", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the account (on the service, or as a new .lo file with no logins) and loads it.
    ''' Returns "OK" or the reason it failed.
    ''' </summary>
    Public Function CreateAccount(ByVal user As String, ByVal password As String, ByVal isRemote As Boolean) As String
        If isRemote Then
            If Not RemoteStorage.AddUser(user, password) Then Return "The server refused to create the account."
        Else
            Try
                File.WriteAllText(user, Encription.Encrypt(New LoginInfos().SerializeXml(), password))
            Catch ex As Exception
                Return ex.Message
            End Try
        End If
        Return LoadInfo(password, user, isRemote)
    End Function

    Public Sub Logout()
        m_LoginInfos.Clear()
        m_Source = Nothing
        m_Password = Nothing
    End Sub

    Public Function CheckPassword(ByVal password As String) As Boolean
        Return m_Source IsNot Nothing AndAlso password = m_Password
    End Function

    ''' <summary>
    ''' Changes the master password and saves the profile under the new one. False, with nothing
    ''' changed, for a wrong current password, when the service refused the change, or when the
    ''' profile could not be saved.
    ''' </summary>
    Public Function ChangePassword(ByVal oldPassword As String, ByVal newPassword As String) As Boolean
        If Not CheckPassword(oldPassword) Then Return False
        If m_IsRemote AndAlso RemoteStorage.ChangePassword(m_Source, oldPassword, newPassword).ToLower() <> "ok" Then Return False
        m_Password = newPassword
        If SaveLoginInfo() Then Return True
        m_Password = oldPassword
        Return False
    End Function

    ''' <summary>
    ''' Writes the saved logins to a .lo file of the same format, under the master password.
    ''' </summary>
    Public Sub Export(ByVal fileName As String)
        File.WriteAllText(fileName, Encription.Encrypt(m_LoginInfos.SerializeXml(), m_Password))
    End Sub

    ''' <summary>
    ''' Adds the logins of a .lo file whose names are new, and saves. Returns how many were added;
    ''' a wrong password throws a CryptographicException.
    ''' </summary>
    Public Function Import(ByVal fileName As String, ByVal password As String) As Integer
        Dim infos As New LoginInfos()
        infos.DeSerializeXml(Encription.Decrypt(File.ReadAllText(fileName), password))
        Dim added As Integer = 0
        For Each info As LoginInfo In infos
            If m_LoginInfos.Find(Function(i) i.Caption = info.Caption) Is Nothing Then
                m_LoginInfos.Add(info)
                added += 1
            End If
        Next
        SaveLoginInfo()
        Return added
    End Function
End Class
End Namespace
