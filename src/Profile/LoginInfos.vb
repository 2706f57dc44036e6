Namespace Profile
''' <summary>
''' The user's saved logins, and their XML form that the profile stores.
''' </summary>
Public Class LoginInfos
    Inherits List(Of LoginInfo)

    ''' <summary>
    ''' The saved logins of a page, given its URL without the query. An entry fits when its URL is
    ''' that URL, or, for a registration (whose URL is the site's root), when the page is on that
    ''' site: http://www.example.com fits http://login.example.com/in.php. When caption is given
    ''' and some fitting entries carry it, only those are returned, with siteSpecific True.
    ''' </summary>
    Public Function GetLoginInfo(ByVal url As String, ByVal caption As String, ByRef siteSpecific As Boolean) As List(Of LoginInfo)
        Dim result As New List(Of LoginInfo)
        siteSpecific = False
        If String.IsNullOrEmpty(url) Then Return result

        For Each info As LoginInfo In Me
            If String.Compare(info.URL, url, True) = 0 OrElse (info.IsRegister = "true" AndAlso IsOnSite(url, info.URL)) Then
                result.Add(info)
            End If
        Next

        If Not String.IsNullOrEmpty(caption) Then
            Dim captioned As List(Of LoginInfo) = result.FindAll(Function(i) i.Caption = caption)
            If captioned.Count > 0 Then
                siteSpecific = True
                Return captioned
            End If
        End If
        Return result
    End Function

    Private Shared Function IsOnSite(ByVal url As String, ByVal siteUrl As String) As Boolean
        Try
            Dim host As String = New Uri(url).Host.ToLower()
            Dim site As String = New Uri(siteUrl).Host.ToLower()
            If site.StartsWith("www.") Then site = site.Substring(4)
            Return host = site OrElse host.EndsWith("." & site)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The entry with that URL and caption, else Nothing.
    ''' </summary>
    Public Function GetExactLoginInfo(ByVal url As String, ByVal caption As String) As LoginInfo
        Return Find(Function(i) i.URL = url AndAlso i.Caption = caption)
    End Function

    Public Function SerializeXml() As String
        Return New XElement("LoginInfos", From info In Me Select info.ToXml()).ToString()
    End Function

    ''' <summary>
    ''' Replaces the list with the logins of the XML; an empty text is an empty list.
    ''' </summary>
    Public Sub DeSerializeXml(ByVal xml As String)
        Dim infos As New List(Of LoginInfo)
        If Not String.IsNullOrEmpty(xml) Then
            For Each x As XElement In XElement.Parse(xml).<LoginInfo>
                Dim info As New LoginInfo()
                info.FromXml(x)
                infos.Add(info)
            Next
        End If
        Clear()
        AddRange(infos)
    End Sub
End Class
End Namespace
