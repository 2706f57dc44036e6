Imports IxreTra.Profile

Namespace Forms.Settings
''' <summary>
''' The icon of a LogLink. EditLoginInfoForm's button for it is hidden, and LogLinks show no
''' icon: the form only names the login.
''' </summary>
Partial Public Class SetIconForm
    Inherits StyledForms.BaseForm

    Public Sub New(ByVal info As LoginInfo)
        InitializeComponent()
        labelCaption.Text = "LogLink: " & info.Caption
    End Sub
End Class
End Namespace
