Namespace Forms
''' <summary>
''' A dialog that LoginThread opens on the toolbar's thread. Span tells how long ago it last closed.
''' </summary>
Public Class WorkerDialog
    Inherits StyledForms.BaseForm

    ''' <summary>
    ''' When the form last closed; MinValue before it was first shown.
    ''' </summary>
    Private m_LastClosed As DateTime = DateTime.MinValue

    ''' <summary>
    ''' Seconds since the form last closed.
    ''' </summary>
    Public ReadOnly Property Span() As Double
        Get
            Return (DateTime.Now - m_LastClosed).TotalSeconds
        End Get
    End Property

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        m_LastClosed = DateTime.Now
        MyBase.OnFormClosed(e)
    End Sub
End Class
End Namespace
