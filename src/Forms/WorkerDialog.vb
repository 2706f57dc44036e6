Namespace Forms
''' <summary>
''' A dialog that LoginThread opens from its worker thread. Span tells how long ago it last closed.
''' </summary>
Public Class WorkerDialog
    Inherits StyledForms.BaseForm

    ''' <summary>
    ''' When the form last closed; MinValue before it was first shown.
    ''' </summary>
    Private m_LastClosed As DateTime = DateTime.MinValue

    ''' <summary>
    ''' The dialog runs on the thread of the program's first window, when there is one.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired Then
            Return CType(Application.OpenForms(0).Invoke(New Func(Of DialogResult)(AddressOf MyBase.ShowDialog)), DialogResult)
        End If
        Return MyBase.ShowDialog()
    End Function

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
