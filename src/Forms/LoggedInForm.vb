Imports System.ComponentModel

Namespace Forms
Public Class LoggedInForm
    Inherits StyledForms.BaseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stays true until the mouse moves over the form, which stops the auto-close.
    ''' </summary>
    Private m_CloseOnTimer As Boolean = True

    ''' <summary>
    ''' Once the user moves the mouse over the popup, it stays open until closed by hand.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        timer1.Enabled = False
        m_CloseOnTimer = False
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub buttonClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' The caller reads this after closing to learn that the tutorial link was chosen.
    ''' </summary>
    Public IsHelp As Boolean

    Private Sub linkTutorial_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        IsHelp = True
        Close()
    End Sub

    ''' <summary>
    ''' Fires once, 2000 ms after opening.
    ''' </summary>
    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
        timer1.Enabled = False
        If m_CloseOnTimer Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Every way of closing, the timer included, saves the "don't show again" choice.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        If checkDoNotShow.Checked Then
            Managers.LocalConfiguration.Current.RegistryShowPostLogin = 0
        End If
        MyBase.OnClosing(e)
    End Sub

End Class
End Namespace
