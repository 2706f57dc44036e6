Imports IxreTra.Managers

Namespace Forms.Login
''' <summary>
''' Asks for a password. The shared Instance asks for the IxreTra master password before a
''' protected login is filled, and gives OK only when it is the logged-in user's.
''' </summary>
Partial Public Class PasswordForm
    Inherits WorkerDialog

    Private Shared s_Instance As PasswordForm
    ''' <summary>
    ''' True for the master-password prompt: OK then needs the logged-in user's password.
    ''' </summary>
    Private m_CheckMaster As Boolean

    Public Sub New(ByVal checkMaster As Boolean)
        InitializeComponent()
        m_CheckMaster = checkMaster
    End Sub

    Public Shared ReadOnly Property Instance() As PasswordForm
        Get
            If s_Instance Is Nothing Then
                s_Instance = New PasswordForm(True)
            End If
            Return s_Instance
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return textPassword.Text
        End Get
    End Property

    Private Sub PasswordForm_Shown(ByVal sender As Object, ByVal e As EventArgs)
        textPassword.Text = ""
        textPassword.Focus()
    End Sub

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If m_CheckMaster AndAlso Not AutoLoginManager.Instance.CheckPassword(textPassword.Text) Then
            BaseMessageBox.Show("Wrong password !")
            Return
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
