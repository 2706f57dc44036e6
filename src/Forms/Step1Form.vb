' Holds no state and never keeps the wizard on this page.
Namespace Forms
''' <summary>
''' The wizard's welcome page.
''' </summary>
Public Class Step1Form
    Implements IWizardStep

    ''' <summary>
    ''' data is not kept; this page neither reads nor writes WizardData.
    ''' </summary>
    Public Sub New(ByVal data As WizardData)
        InitializeComponent()
    End Sub

    Private Function OnNext() As Boolean Implements IWizardStep.OnNext
        Return True
    End Function

    Private Sub OnShow() Implements IWizardStep.OnShow
    End Sub
End Class
End Namespace
