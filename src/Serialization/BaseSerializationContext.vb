Imports System

Namespace Serialization
''' <summary>
''' Carries a tag name and a rules flag between serialization calls.
''' </summary>
Public Class BaseSerializationContext
    Public tag_name As String


    ''' <summary>
    ''' Starts True for every new context.
    ''' </summary>
    Public EnforceSchemaRules As Boolean = True


End Class
End Namespace
