Namespace Forms
Public Class WizardData
    ''' <summary>
    ''' Email address in remote mode, login file path in local mode.
    ''' </summary>
    Public User As String
    Public Password As String
    Public IsLocal As Boolean
End Class
End Namespace
