Imports mshtml
Imports System.Runtime.InteropServices

Namespace HTML
''' <summary>
''' Attaches itself to an event of a page element. The browser calls an attached object through
''' its default member (DispId 0), which calls the handler with this proxy as sender.
''' </summary>
<ComVisible(True)> _
Public Class HtmlEventProxy
    Private m_EventName As String
    Private m_Element As IHTMLElement
    Private m_Handler As EventHandler

    Private Sub New(ByVal eventName As String, ByVal element As IHTMLElement, ByVal handler As EventHandler)
        m_EventName = eventName
        m_Element = element
        m_Handler = handler
    End Sub

    Public Shared Function Create(ByVal eventName As String, ByVal element As IHTMLElement, ByVal handler As EventHandler) As HtmlEventProxy
        Dim proxy As New HtmlEventProxy(eventName, element, handler)
        CType(element, IHTMLElement2).attachEvent(eventName, proxy)
        Return proxy
    End Function

    Public ReadOnly Property HTMLElement() As IHTMLElement
        Get
            Return m_Element
        End Get
    End Property

    Public Sub Detach()
        CType(m_Element, IHTMLElement2).detachEvent(m_EventName, Me)
    End Sub

    <DispId(0)> _
    Public Sub [call]()
        m_Handler(Me, EventArgs.Empty)
    End Sub
End Class
End Namespace
