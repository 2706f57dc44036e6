Namespace Forms.Login
''' <summary>
''' Asks, on a page with a login form, whether to log in to IxreTra now: OK or Cancel.
''' </summary>
Partial Public Class RequestForLoginForm
    Inherits StyledForms.BaseForm

    ''' <summary>
    ''' When the last one was created; MinValue before the first.
    ''' </summary>
    Private Shared s_LastCreation As DateTime = DateTime.MinValue

    Public Sub New()
        InitializeComponent()
        s_LastCreation = DateTime.Now
    End Sub

    ''' <summary>
    ''' Seconds since the last one was created.
    ''' </summary>
    Public Shared ReadOnly Property SpanFromLastCreation() As Double
        Get
            Return (DateTime.Now - s_LastCreation).TotalSeconds
        End Get
    End Property
End Class
End Namespace
