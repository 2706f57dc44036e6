Imports IxreTra.Managers

Namespace Forms.Settings
''' <summary>
''' Changes the IxreTra master password: the current one, the new one and its retype. OK only
''' once the profile is saved under the new password.
''' </summary>
Partial Public Class ChangePasswordForm
    Inherits StyledForms.BaseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, as Wizard2's do.
    ''' </summary>
    Private Sub buttonChange_Click(ByVal sender As Object, ByVal e As EventArgs)
        If textNew.Text.Length < 6 Then
            ShowError("Password is not valid, must be at least 6 characters long.")
            Return
        End If
        If textNew.Text <> textRetype.Text Then
            ShowError("Passwords mismatch !")
            Return
        End If
        If Not AutoLoginManager.Instance.CheckPassword(textCurrent.Text) Then
            ShowError("Wrong current password !")
            Return
        End If
        If Not AutoLoginManager.Instance.ChangePassword(textCurrent.Text, textNew.Text) Then
            ShowError("Failed to change the password !")
            Return
        End If

        BaseMessageBox.Show("Your IxreTra password was changed !", "Password Changed")
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ShowError(ByVal err As String)
        labelMsg.Visible = True
        labelMsg.Text = err
    End Sub
End Class
End Namespace
