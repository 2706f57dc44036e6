Namespace Global.StyledForms
''' <summary>
''' The common base of IxreTra's forms. The designers set Opacity 0, so a form is brought to full
''' opacity when it is shown, centred on the screen.
''' </summary>
Public Class BaseForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Opacity = 1
    End Sub
End Class
End Namespace
