Imports IxreTra.Managers

Namespace Forms.Login
''' <summary>
''' Asks for a password. The shared Instance asks for the IxreTra master password before a
''' protected login is filled, and gives OK only when it is the logged-in user's.
''' </summary>
Partial Public Class PasswordForm
    Inherits StyledForms.BaseForm

    Private Shared s_Instance As PasswordForm
    ''' <summary>
    ''' True for the master-password prompt: OK then needs the logged-in user's password.
    ''' </summary>
    Private m_CheckMaster As Boolean
    ''' <summary>
    ''' When the form last closed; MinValue before it was first shown.
    ''' </summary>
    Private m_LastClosed As DateTime = DateTime.MinValue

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

    ''' <summary>
    ''' Seconds since the form last closed.
    ''' </summary>
    ''' <summary>
    ''' LoginThread asks from its worker thread: the dialog runs on the thread of the program's
    ''' first window, when there is one.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired Then
            Return CType(Application.OpenForms(0).Invoke(New Func(Of DialogResult)(AddressOf MyBase.ShowDialog)), DialogResult)
        End If
        Return MyBase.ShowDialog()
    End Function

    Public ReadOnly Property Span() As Double
        Get
            Return (DateTime.Now - m_LastClosed).TotalSeconds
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

    Private Sub PasswordForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        m_LastClosed = DateTime.Now
    End Sub
End Class
End Namespace
