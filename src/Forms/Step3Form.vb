Namespace Forms
''' <summary>
''' The wizard's password page: the password with its retype, into WizardData.Password.
''' </summary>
Public Class Step3Form
    Implements IWizardStep

    Private m_Data As WizardData

    Public Sub New(ByVal data As WizardData)
        m_Data = data
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The password must be at least 6 characters long and equal its retype, as Wizard2 asks.
    ''' </summary>
    Private Function OnNext() As Boolean Implements IWizardStep.OnNext
        If Me.textPass1.Text.Length < 6 Then
            Me.labelMsg.Text = "Password is not valid, must be at least 6 characters long."
        ElseIf Me.textPass1.Text <> Me.textPass2.Text Then
            Me.labelMsg.Text = "Passwords mismatch !"
        Else
            Me.labelMsg.Visible = False
            m_Data.Password = Me.textPass1.Text
            Return True
        End If
        Me.labelMsg.Visible = True
        Return False
    End Function

    Private Sub OnShow() Implements IWizardStep.OnShow
    End Sub
End Class
End Namespace
