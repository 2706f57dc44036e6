' Stand-in for Internet Explorer: the browser object (SHDocVw interop) that hands the toolbar its
' pages and raises the events that the toolbar listens to. Not the real browser.
Imports mshtml

Namespace SHDocVw

    Public Delegate Sub DWebBrowserEvents2_DocumentCompleteEventHandler(ByVal pDisp As Object, ByRef URL As Object)
    Public Delegate Sub DWebBrowserEvents2_BeforeNavigate2EventHandler(ByVal pDisp As Object, ByRef URL As Object, ByRef Flags As Object, ByRef TargetFrameName As Object, ByRef PostData As Object, ByRef Headers As Object, ByRef Cancel As Boolean)

    Public Class WebBrowserClass
        Private m_Document As HTMLDocumentClass
        Private m_PagesFolder As String

        Public Event DocumentComplete As DWebBrowserEvents2_DocumentCompleteEventHandler
        Public Event BeforeNavigate2 As DWebBrowserEvents2_BeforeNavigate2EventHandler

        Public Sub New(ByVal pagesFolder As String)
            m_PagesFolder = pagesFolder
        End Sub

        Public ReadOnly Property Document() As Object
            Get
                Return m_Document
            End Get
        End Property

        Public ReadOnly Property LocationURL() As String
            Get
                Return If(m_Document Is Nothing, "", m_Document.url)
            End Get
        End Property

        Public Sub Navigate(ByVal URL As String, Optional ByRef Flags As Object = Nothing, Optional ByRef TargetFrameName As Object = Nothing, Optional ByRef PostData As Object = Nothing, Optional ByRef Headers As Object = Nothing)
            m_Document = New HTMLDocumentClass(URL, m_PagesFolder)
            Dim complete As Object = URL
            RaiseEvent DocumentComplete(Me, complete)
        End Sub

        ''' <summary>
        ''' A form's submit: its onsubmit handlers, then BeforeNavigate2 with the fields as post
        ''' data, then the form's action.
        ''' </summary>
        Public Sub Submit(ByVal form As HTMLFormElementClass)
            form.FireEvent("onsubmit")
            Dim target As Object = form.ActionUrl()
            Dim postData As Object = Text.Encoding.UTF8.GetBytes(form.PostData())
            Dim flags As Object = Nothing, frame As Object = Nothing, headers As Object = Nothing
            Dim cancel As Boolean = False
            RaiseEvent BeforeNavigate2(Me, target, flags, frame, postData, headers, cancel)
            If Not cancel Then Navigate(CStr(target))
        End Sub
    End Class

End Namespace
