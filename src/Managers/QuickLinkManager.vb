Namespace Managers
    Public Class QuickLinkManager

        ''' <summary>
        ''' One dictionary is shared process-wide. ReadOnly fixes the reference, not the contents.
        ''' </summary>
        Public Shared ReadOnly List As New Dictionary(Of String, Object)
    End Class
End Namespace
