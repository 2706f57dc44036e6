Imports IxreTra.Profile

Namespace Managers
''' <summary>
''' The groups under which the toolbar shows its LogLinks.
''' </summary>
Public Class LoginLinksManager

    ''' <summary>
    ''' The distinct group names of the saved logins, in the order first seen.
    ''' </summary>
    Public Shared ReadOnly Property Groups() As List(Of String)
        Get
            Dim result As New List(Of String)
            For Each info As LoginInfo In AutoLoginManager.Instance.LoginInfos
                For Each group As String In SplitGroups(info.Group)
                    If Not result.Contains(group) Then result.Add(group)
                Next
            Next
            Return result
        End Get
    End Property

    ''' <summary>
    ''' The names in a LoginInfo.Group, which holds several separated by commas.
    ''' </summary>
    Public Shared Function SplitGroups(ByVal group As String) As List(Of String)
        Dim result As New List(Of String)
        For Each name As String In If(group, "").Split(","c)
            If name.Trim() <> "" Then result.Add(name.Trim())
        Next
        Return result
    End Function
End Class
End Namespace
