Namespace Forms
''' <summary>
''' The wizard's welcome page.
''' </summary>
Public Class Step1Form
    Implements IWizardStep

    Private m_Data As WizardData

    Public Sub New(ByVal data As WizardData)
        m_Data = data
        InitializeComponent()
    End Sub

    Private Function OnNext() As Boolean Implements IWizardStep.OnNext
        Return True
    End Function

    Private Sub OnShow() Implements IWizardStep.OnShow
    End Sub
End Class
End Namespace
