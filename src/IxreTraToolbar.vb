Imports SHDocVw
Imports IxreTra.AutomaticLogin
Imports IxreTra.Forms
Imports IxreTra.Forms.Login
Imports IxreTra.Forms.LoginInfoForms
Imports IxreTra.Forms.Settings
Imports IxreTra.Forms.Wizard
Imports IxreTra.Managers
Imports IxreTra.Profile

''' <summary>
''' The band that Internet Explorer loads: a tool strip with Login, Settings and Record, and a
''' LogLink for each saved login. IE hands it the browser through SetSite, and from then on a
''' LoginThread watches the browser's pages.
''' </summary>
Partial Public Class IxreTraToolbar
    Inherits UserControl

    Const HelpUrl As String = "http://www.ixretra.example/help.html"

    ''' <summary>
    ''' Shared by every toolbar: there is one IxreTra login per process.
    ''' </summary>
    Private Shared s_LoggedIn As Boolean
    Private m_Explorer As WebBrowserClass
    Private m_LoginThread As LoginThread
    ''' <summary>
    ''' The items SetAllLogLinks put on the strip after the fixed buttons.
    ''' </summary>
    Private m_LogLinks As New List(Of ToolStripItem)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared ReadOnly Property LoggedIn() As Boolean
        Get
            Return s_LoggedIn
        End Get
    End Property

    ''' <summary>
    ''' IE's call on a band: site is the browser, or Nothing when the band is unloaded.
    ''' </summary>
    Public Sub SetSite(ByVal site As Object)
        If m_LoginThread IsNot Nothing Then
            m_LoginThread.Stop()
            RemoveHandler m_Explorer.DocumentComplete, AddressOf Explorer_DocumentComplete
            RemoveHandler m_Explorer.BeforeNavigate2, AddressOf Explorer_BeforeNavigate2
            m_LoginThread = Nothing
        End If

        m_Explorer = TryCast(site, WebBrowserClass)
        If m_Explorer Is Nothing Then
            Return
        End If
        AddHandler m_Explorer.DocumentComplete, AddressOf Explorer_DocumentComplete
        AddHandler m_Explorer.BeforeNavigate2, AddressOf Explorer_BeforeNavigate2
        m_LoginThread = New LoginThread(Me, m_Explorer)
        m_LoginThread.Start()
        SetAllLogLinks()
    End Sub

    Private Sub Explorer_DocumentComplete(ByVal pDisp As Object, ByRef URL As Object)
        m_LoginThread.OnDucomentComplete()
    End Sub

    ''' <summary>
    ''' Only a navigation that posts data is a form submit.
    ''' </summary>
    Private Sub Explorer_BeforeNavigate2(ByVal pDisp As Object, ByRef URL As Object, ByRef Flags As Object, ByRef TargetFrameName As Object, ByRef PostData As Object, ByRef Headers As Object, ByRef Cancel As Boolean)
        If PostData IsNot Nothing Then
            m_LoginThread.OnFormSubmit(CType(PostData, Byte()))
        End If
    End Sub

#Region "Login, Logout"

    Private Sub buttonLogin_Click(ByVal sender As Object, ByVal e As EventArgs)
        If s_LoggedIn Then
            Logout()
        Else
            Login_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' LoginForm's exits: OK logged in, Yes the help page, Ignore a new account.
    ''' </summary>
    Public Sub Login_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim d As New LoginForm(LocalConfiguration.Current.RegistryLastUser, LocalConfiguration.Current.RegistryIsRemote = 1)
        Select Case d.ShowDialog()
            Case DialogResult.OK
                OnLoggedIn(d.FileName, d.IsRemote)
            Case DialogResult.Yes
                m_Explorer.Navigate(HelpUrl)
            Case DialogResult.Ignore
                CreateAccount()
        End Select
    End Sub

    ''' <summary>
    ''' Wizard2's OK creates the account and logs in with it; Yes goes back to the login.
    ''' </summary>
    Private Sub CreateAccount()
        Dim wizard As New Wizard2()
        Select Case wizard.ShowDialog()
            Case DialogResult.OK
                Dim result As String = AutoLoginManager.Instance.CreateAccount(wizard.User, wizard.Password, wizard.IsRemote)
                If result = "OK" Then
                    OnLoggedIn(wizard.User, wizard.IsRemote)
                Else
                    BaseMessageBox.Show("Failed to create the account !" + vbCrLf + result)
                End If
            Case DialogResult.Yes
                Login_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub OnLoggedIn(ByVal source As String, ByVal isRemote As Boolean)
        s_LoggedIn = True
        LocalConfiguration.Current.RegistryLastUser = source
        LocalConfiguration.Current.RegistryIsRemote = If(isRemote, 1, 0)
        buttonLogin.Text = "Logout"
        SetAllLogLinks()

        If LocalConfiguration.Current.RegistryShowPostLogin = 1 Then
            Dim welcome As New LoggedInForm()
            AddHandler welcome.FormClosed, AddressOf LoggedInForm_FormClosed
            welcome.Show()
        End If
        m_LoginThread.RecheckSite()
    End Sub

    Private Sub LoggedInForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        If CType(sender, LoggedInForm).IsHelp Then
            m_Explorer.Navigate(HelpUrl)
        End If
    End Sub

    ''' <summary>
    ''' Asks first while Confirm LogOut is on; the logins are saved before they are let go.
    ''' </summary>
    Private Sub Logout()
        If LocalConfiguration.Current.RegistryConfirmLogout = 1 AndAlso New Forms.Login.LogOutForm().ShowDialog() <> DialogResult.Yes Then
            Return
        End If
        AutoLoginManager.Instance.SaveLoginInfo()
        AutoLoginManager.Instance.Logout()
        s_LoggedIn = False
        buttonLogin.Text = "Login"
        SetAllLogLinks()
    End Sub

#End Region

#Region "Record, Settings"

    ''' <summary>
    ''' Records the form of the page that holds a password.
    ''' </summary>
    Private Sub buttonRecord_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not s_LoggedIn Then
            Login_Click(sender, e)
            If Not s_LoggedIn Then Return
        End If
        m_LoginThread.OnFormSubmit(Nothing)
    End Sub

    Private Sub buttonSettings_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim settings As New SettingsForm()
        settings.ShowDialog()
        If settings.Action <> SettingsActionEnum.None AndAlso Not s_LoggedIn Then
            BaseMessageBox.Show("Please login to IxreTra first !")
            Return
        End If

        Select Case settings.Action
            Case SettingsActionEnum.ChangePass
                Dim changeForm As New ChangePasswordForm()
                changeForm.ShowDialog()
            Case SettingsActionEnum.ImpExp
                ImportExport()
            Case SettingsActionEnum.Edit
                Dim chooser As New LinkSelectionForm()
                chooser.Set(AutoLoginManager.Instance.LoginInfos)
                If chooser.ShowDialog() = DialogResult.OK Then
                    Dim editForm As New EditLoginInfoForm(chooser.LastSelected, AutoLoginManager.Instance.LoginInfos, Me)
                    editForm.ShowDialog()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Yes exports the saved logins to a .lo file under the master password; No imports the
    ''' logins with new names from a .lo file, given that file's password.
    ''' </summary>
    Private Sub ImportExport()
        Dim answer As DialogResult = BaseMessageBox.Show("Press 'Yes' to export your login information to a file," & vbLf & "or 'No' to import login information from a file.", "Import/Export Login Info", MessageBoxButtons.YesNo)
        If answer = DialogResult.Yes Then
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                AutoLoginManager.Instance.Export(saveFileDialog1.FileName)
                BaseMessageBox.Show("The login information was exported !", "Export")
            End If
        ElseIf answer = DialogResult.No Then
            If openFileDialog1.ShowDialog() <> DialogResult.OK Then
                Return
            End If
            Dim passwordForm As New PasswordForm(False)
            If passwordForm.ShowDialog() <> DialogResult.OK Then
                Return
            End If
            Try
                Dim added As Integer = AutoLoginManager.Instance.Import(openFileDialog1.FileName, passwordForm.Password)
                SetAllLogLinks()
                BaseMessageBox.Show(added & " LogLinks were imported !", "Import")
            Catch ex As Exception
                BaseMessageBox.Show("Failed to import login information !" + vbCrLf + ex.Message)
            End Try
        End If
    End Sub

#End Region

#Region "LogLinks"

    ''' <summary>
    ''' One LogLink a saved login: in a drop-down for each of its groups, or on the bar itself.
    ''' </summary>
    Public Sub SetAllLogLinks()
        For Each item As ToolStripItem In m_LogLinks
            toolStrip1.Items.Remove(item)
        Next
        m_LogLinks.Clear()

        Dim groups As New Dictionary(Of String, ToolStripDropDownButton)
        For Each group As String In LoginLinksManager.Groups
            groups(group) = New ToolStripDropDownButton(group)
            m_LogLinks.Add(groups(group))
        Next
        For Each info As LoginInfo In AutoLoginManager.Instance.LoginInfos
            Dim names As List(Of String) = LoginLinksManager.SplitGroups(info.Group)
            If names.Count = 0 Then
                m_LogLinks.Add(NewLogLink(info))
            End If
            For Each name As String In names
                groups(name).DropDownItems.Add(NewLogLink(info))
            Next
        Next
        toolStrip1.Items.AddRange(m_LogLinks.ToArray())
    End Sub

    Private Function NewLogLink(ByVal info As LoginInfo) As ToolStripItem
        Dim item As New ToolStripMenuItem(info.Caption, Nothing, AddressOf LogLink_Click)
        item.Tag = info
        item.ToolTipText = info.URL
        Return item
    End Function

    ''' <summary>
    ''' Opens the login's page; the caption tells the LoginThread which login to fill there.
    ''' </summary>
    Private Sub LogLink_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim info As LoginInfo = CType(CType(sender, ToolStripItem).Tag, LoginInfo)
        m_LoginThread.SetExpectedCaption(info.Caption)
        m_Explorer.Navigate(info.URL)
    End Sub

#End Region

End Class
