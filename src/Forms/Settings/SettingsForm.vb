Imports IxreTra.Managers
Namespace Forms.Settings
''' <summary>
''' Each preference check box writes to LocalConfiguration as soon as it changes, stored as 1 or 0.
''' The three buttons only record the chosen Action and close, and the caller reads Action after the
''' window is gone.
''' </summary>
Public Class SettingsForm


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Holds the enum's default value when the window closes any other way.
    ''' </summary>
    Public Action As SettingsActionEnum

    Private Sub checkSuggestLogin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' No Apply step: unticking writes 0 at once.
        LocalConfiguration.Current.RegistrySuggestLogin = If(checkSuggestLogin.Checked, 1, 0)
    End Sub

    Private Sub checkPostLogin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        LocalConfiguration.Current.RegistryShowPostLogin = If(checkPostLogin.Checked, 1, 0)
    End Sub
    Private Sub checkConfirmLogout_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        LocalConfiguration.Current.RegistryConfirmLogout = If(checkConfirmLogout.Checked, 1, 0)
    End Sub
    Private Sub buttonChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs)
        Action = SettingsActionEnum.ChangePass
        Close()
    End Sub

    Private Sub buttonImportExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Action = SettingsActionEnum.ImpExp
        Close()
    End Sub

    Private Sub buttonManage_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' With no saved logins the window stays open and Action is not set.
        If AutoLoginManager.Instance.LoginInfos.Count = 0 Then
            BaseMessageBox.Show("No LogLinks to manage yet !")
            Exit Sub
        End If
        Action = SettingsActionEnum.Edit
        Close()
    End Sub

    ''' <summary>
    ''' Only the value 1 ticks a box, so any other stored value reads as off. Ticking a box raises
    ''' CheckedChanged, which writes the same 1 back.
    ''' </summary>
    Private Sub SettingsForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        If LocalConfiguration.Current.RegistryShowPostLogin = 1 Then
            checkPostLogin.Checked = True
        End If
        If LocalConfiguration.Current.RegistrySuggestLogin = 1 Then
            checkSuggestLogin.Checked = True
        End If
        If LocalConfiguration.Current.RegistryConfirmLogout = 1 Then
            checkConfirmLogout.Checked = True
        End If
    End Sub
End Class
End Namespace
