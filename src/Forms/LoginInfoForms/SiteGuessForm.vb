Imports IxreTra.Profile

Namespace Forms.LoginInfoForms
''' <summary>
''' Tells, without blocking, that a login was filled on this page by guessing its fields.
''' </summary>
Partial Public Class SiteGuessForm
    Inherits StyledForms.BaseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub [Set](ByVal caption As String, ByVal info As LoginInfo)
        labelText.Text = "The login information of '" & caption & "' was filled in" & vbCrLf & "on this page by guessing its fields."
        Show()
    End Sub

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Hide()
    End Sub

    ''' <summary>
    ''' Closing only hides the notice, so the one instance can show the next guess.
    ''' </summary>
    Private Sub SiteGuessForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
End Namespace
