Namespace Managers
''' <summary>
''' Single instance over HKCU\SOFTWARE\IxreTra. Each property opens the key through RegistryRoot,
''' reads or writes one value, and keeps every value as a string.
''' </summary>
Public Class LocalConfiguration

    ''' <summary>
    ''' The private constructor makes s_Current the only instance.
    ''' </summary>
    Private Sub New()
    End Sub
    Public Shared ReadOnly Property Current() As LocalConfiguration
        Get
            Return s_Current
        End Get
    End Property

    ''' <summary>
    ''' Created once, when the type is initialized, so Current is never Nothing.
    ''' </summary>
    Private Shared s_Current As LocalConfiguration = New LocalConfiguration()

    ''' <summary>
    ''' Opens the key writable and creates it if missing. Any failure returns Nothing. Each call
    ''' hands back a new handle that the caller must close, which the Using blocks do.
    ''' </summary>
    Public ReadOnly Property RegistryRoot() As Microsoft.Win32.RegistryKey
        Get
            Try
                Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\IxreTra", True)
                If (key Is Nothing) Then
                    key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\IxreTra")
                End If
                Return key
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Public Property RegistryLastUser() As String
        Get
            ' If the key is Nothing or the value is missing, the call inside the Try throws,
            ' either on GetValue or on ToString of Nothing, so the getter returns Nothing instead
            ' of failing.
            Using key = Me.RegistryRoot
                Try
                    Return key.GetValue("LastUser").ToString()
                Catch
                    Return Nothing
                End Try
            End Using
        End Get
        Set(ByVal value As String)
            ' The setters have no Try, so if RegistryRoot returns Nothing, SetValue throws to the
            ' caller.
            Using key = Me.RegistryRoot
                key.SetValue("LastUser", value)
            End Using
        End Set
    End Property

    Public Property RegistryMode() As String
        Get
            Using key = Me.RegistryRoot
                Try
                    Return key.GetValue("Mode").ToString()
                Catch
                    Return Nothing
                End Try
            End Using
        End Get
        Set(ByVal value As String)
            Using key = Me.RegistryRoot
                key.SetValue("Mode", value)
            End Using

        End Set
    End Property

    Public Property RegistryLastFile() As String
        Get
            Using key = Me.RegistryRoot
                Try
                    Return key.GetValue("LastFile").ToString()
                Catch
                    Return Nothing
                End Try
            End Using
        End Get
        Set(ByVal value As String)
            Using key = Me.RegistryRoot
                key.SetValue("LastFile", value)
            End Using
        End Set
    End Property

    Public Property RegistryLastFiles() As String()
        Get
            Dim key = Me.RegistryRoot
            Try
                ' The list is stored as one string joined with "|". For example, "a.lo|b.lo"
                ' splits into two entries, and a missing value throws at ToString, which returns
                ' Nothing through the Catch.
                Dim s = key.GetValue("LastFiles").ToString()
                If (s Is Nothing) Then Return Nothing
                Return s.Split("|"c)
            Catch
                Return Nothing
            Finally
                ' Finally closes the key after the return value is computed, on both the success
                ' path and the Catch path.
                key.Close()
            End Try
        End Get
        Set(ByVal value As String())
            Using key = Me.RegistryRoot
                ' Join matches the getter's Split. An empty array is stored as an empty string,
                ' which reads back as a single empty element.
                key.SetValue("LastFiles", String.Join("|", value))
            End Using
        End Set
    End Property

    Public Property RegistryIsRemote() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    ' The setter writes the number as text, so it is parsed here. A missing or
                    ' non-numeric value falls back to 0.
                    Return Integer.Parse(key.GetValue("IsRemote").ToString())
                Catch
                    Return 0
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                ' The value is stored as a string rather than a DWORD, which is why every integer
                ' getter parses.
                key.SetValue("IsRemote", value.ToString())
            End Using
        End Set
    End Property
    Public Property RegistryShowToolbar() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    Return Integer.Parse(key.GetValue("ShowToolbar").ToString())
                Catch
                    Return 0
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                key.SetValue("ShowToolbar", value.ToString())
            End Using
        End Set
    End Property
    Public Property RegistryVersion() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    Return Integer.Parse(key.GetValue("Version").ToString())
                Catch
                    Return 0
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                key.SetValue("Version", value.ToString())
            End Using
        End Set
    End Property
    Public Property RegistryUpdateData() As String
        Get
            Using key = Me.RegistryRoot
                Try
                    Return key.GetValue("UpdateData").ToString()
                Catch
                    Return Nothing
                End Try
            End Using
        End Get
        Set(ByVal value As String)
            Using key = Me.RegistryRoot
                key.SetValue("UpdateData", value)
            End Using
        End Set
    End Property


    Public Property RegistrySuggestLogin() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    Return Integer.Parse(key.GetValue("SuggestLogin").ToString())
                Catch
                    ' SuggestLogin, ShowPostLogin and ConfirmLogout default to 1 when missing or
                    ' unparsable, unlike IsRemote, ShowToolbar and Version, which default to 0.
                    Return 1
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                key.SetValue("SuggestLogin", value.ToString())
            End Using
        End Set
    End Property
    Public Property RegistryShowPostLogin() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    Return Integer.Parse(key.GetValue("ShowPostLogin").ToString())
                Catch
                    Return 1
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                key.SetValue("ShowPostLogin", value.ToString())
            End Using
        End Set
    End Property


    Public Property RegistryConfirmLogout() As Integer
        Get
            Using key = Me.RegistryRoot
                Try
                    Return Integer.Parse(key.GetValue("ConfirmLogout").ToString())
                Catch
                    Return 1
                End Try
            End Using
        End Get
        Set(ByVal value As Integer)
            Using key = Me.RegistryRoot
                key.SetValue("ConfirmLogout", value.ToString())
            End Using
        End Set
    End Property


End Class
End Namespace
