Namespace Forms.LoginInfoForms
''' <summary>
''' Asks what the submitted form was: a login, a registration or a change of password. The given
''' type is preselected; closing without OK gives InputFormType.None.
''' </summary>
Partial Public Class SelectFormTypeForm
    Inherits StyledForms.BaseForm

    Private m_Type As InputFormType = InputFormType.None

    Public Sub New(ByVal owner As Form, ByVal type As InputFormType, ByVal topMost As Boolean)
        InitializeComponent()
        Me.Owner = owner
        Me.TopMost = topMost
        radioLogin.Checked = (type = InputFormType.Login)
        radioRegister.Checked = (type = InputFormType.Register)
        radioChangePassword.Checked = (type = InputFormType.ChangePassword)
    End Sub

    Public ReadOnly Property Type() As InputFormType
        Get
            Return m_Type
        End Get
    End Property

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If radioLogin.Checked Then
            m_Type = InputFormType.Login
        ElseIf radioRegister.Checked Then
            m_Type = InputFormType.Register
        ElseIf radioChangePassword.Checked Then
            m_Type = InputFormType.ChangePassword
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
