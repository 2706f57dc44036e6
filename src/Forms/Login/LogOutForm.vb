Imports IxreTra.Managers
Imports System.ComponentModel
Namespace Forms.Login
Partial Public Class LogOutForm
    Inherits StyledForms.BaseForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub buttonYes_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' "Don't show again" only takes effect on Yes: it sets RegistryConfirmLogout to 0, and
        ' pressing No leaves the setting unchanged.
        If checkNoConfirm.Checked Then LocalConfiguration.Current.RegistryConfirmLogout = 0
        ' Set explicitly so that ShowDialog returns Yes to the caller.
        DialogResult = DialogResult.Yes
        Close()
    End Sub

    Private Sub buttonNo_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = DialogResult.No
        Close()
    End Sub

End Class
End Namespace
