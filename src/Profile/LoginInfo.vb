Namespace Profile
''' <summary>
''' One field of a saved login: the input's id on the page (its type and name, such as
''' text_username), the value to fill in and the caption the user gave it.
''' </summary>
Public Class LoginInput
    Public inputId As String
    Public val As String
    Public Caption As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal id As String, ByVal value As String)
        inputId = id
        val = value
        Caption = id
    End Sub
End Class

''' <summary>
''' The inputs of a saved login, in the order they were recorded.
''' </summary>
Public Class LoginInputs
    Inherits List(Of LoginInput)

    ''' <summary>
    ''' Sets the value of the input with that id, adding one when no input has it.
    ''' </summary>
    Public Sub SetKey(ByVal id As String, ByVal value As String)
        For Each li As LoginInput In Me
            If li.inputId = id Then
                li.val = value
                Return
            End If
        Next
        Add(New LoginInput(id, value))
    End Sub
End Class

''' <summary>
''' A saved login: its name, groups, the page it belongs to and the values of its inputs.
''' IsClone and InputsMatch describe one detection on a page and are not saved.
''' </summary>
Public Class LoginInfo
    Public Caption As String = ""
    ''' <summary>
    ''' One group or several separated by commas.
    ''' </summary>
    Public Group As String = ""
    Public URL As String = ""
    ''' <summary>
    ''' The master password is asked before this login is filled.
    ''' </summary>
    Public [Protected] As Boolean
    ''' <summary>
    ''' "true" for a registration, whose URL is the site's root, until its first fill.
    ''' </summary>
    Public IsRegister As String = "false"
    Public IsClone As Boolean
    Public InputsMatch As Boolean
    Public LoginInputs As New LoginInputs()

    Public Function ToXml() As XElement
        Return <LoginInfo Caption=<%= Caption %> Group=<%= Group %> URL=<%= URL %> Protected=<%= [Protected] %> IsRegister=<%= IsRegister %>>
                   <%= From li In LoginInputs Select <LoginInput inputId=<%= li.inputId %> Caption=<%= li.Caption %>><%= li.val %></LoginInput> %>
               </LoginInfo>
    End Function

    Public Function SerializeXml() As String
        Return ToXml().ToString()
    End Function

    ''' <summary>
    ''' Makes this LoginInfo the one in the XML, its inputs replaced.
    ''' </summary>
    Public Sub DeSerializeXml(ByVal xml As String)
        FromXml(XElement.Parse(xml))
    End Sub

    Public Sub FromXml(ByVal x As XElement)
        Caption = x.@Caption
        Group = x.@Group
        URL = x.@URL
        [Protected] = CBool(x.@Protected)
        IsRegister = x.@IsRegister
        LoginInputs.Clear()
        For Each xi As XElement In x.<LoginInput>
            LoginInputs.Add(New LoginInput() With {.inputId = xi.@inputId, .Caption = xi.@Caption, .val = xi.Value})
        Next
    End Sub
End Class
End Namespace
