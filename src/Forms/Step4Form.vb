Namespace Forms
''' <summary>
''' The wizard's last page: a summary of the account about to be created.
''' </summary>
Public Class Step4Form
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
        Me.labelSummary.Text = If(m_Data.IsLocal, "Local file: ", "Remote account: ") & m_Data.User & vbCrLf & vbCrLf & "Press 'Finish' to create your IxreTra account."
    End Sub
End Class
End Namespace
