Imports System
Imports System.Diagnostics


Public Class Logger
    ''' <summary>
    ''' Writes "message:exception text" to the event log under source TelleVel. A Nothing exception
    ''' leaves just the message and colon, and any write failure is swallowed.
    ''' </summary>
    Public Shared Sub [Error](ByVal message As String, ByVal e As Exception)

        Try
            Dim s As String = String.Empty
            If e IsNot Nothing Then
                s = e.Message
            End If
            EventLog.WriteEntry("TelleVel", message + ":" + s)
        Catch
            ' do nothing...
        End Try
    End Sub

End Class
