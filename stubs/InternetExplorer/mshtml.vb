' Stand-in for Internet Explorer: the page DOM that the toolbar reads through the mshtml interop
' namespace. Only the members that the toolbar calls, under the interop's names; pages are parsed
' with HtmlAgilityPack.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports HtmlAgilityPack

Namespace mshtml

    Public Interface IHTMLElement
    End Interface

    Public Interface IHTMLElement2
        Function attachEvent(ByVal [event] As String, ByVal pdisp As Object) As Boolean
        Sub detachEvent(ByVal [event] As String, ByVal pdisp As Object)
        Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection
    End Interface

    Public Interface IHTMLElementCollection
        Inherits IEnumerable
    End Interface

    Public Interface HTMLInputElement
        ReadOnly Property type() As String
        Property value() As String
        ReadOnly Property name() As String
        ReadOnly Property id() As String
        Property title() As String
    End Interface

    Public Interface HTMLFormElement
        Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property url() As String
        ReadOnly Property frames() As FramesCollection
    End Interface

    Public Interface IHTMLDocument3
        Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection
    End Interface

    Public Interface FramesCollection
        ReadOnly Property length() As Integer
        Function item(ByRef pvarIndex As Object) As Object
    End Interface

    Public Interface IHTMLWindow2
        ReadOnly Property document() As IHTMLDocument2
    End Interface

    ''' <summary>
    ''' This collection can only be enumerated, unlike mshtml's element collection, which also has
    ''' length and item.
    ''' </summary>
    Public Class HTMLElementCollectionClass
        Implements IHTMLElementCollection
        Private m_Items As IList

        Public Sub New(ByVal items As IList)
            m_Items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' An element of the page. Handlers given to attachEvent are called as IE calls an event
    ''' object: through its default member, DispId(0).
    ''' </summary>
    Public MustInherit Class HTMLElementBase
        Implements IHTMLElement, IHTMLElement2

        Public ReadOnly Node As HtmlNode
        Protected ReadOnly m_Document As HTMLDocumentClass
        Private m_Handlers As New Dictionary(Of String, List(Of Object))

        Protected Sub New(ByVal node As HtmlNode, ByVal document As HTMLDocumentClass)
            Me.Node = node
            m_Document = document
        End Sub

        ''' <summary>
        ''' Any event name is accepted, a handler may be added twice, and True is always returned.
        ''' In mshtml, attachEvent returns False when the handler could not be bound.
        ''' </summary>
        Public Function attachEvent(ByVal [event] As String, ByVal pdisp As Object) As Boolean Implements IHTMLElement2.attachEvent
            If Not m_Handlers.ContainsKey([event]) Then m_Handlers([event]) = New List(Of Object)
            m_Handlers([event]).Add(pdisp)
            Return True
        End Function

        Public Sub detachEvent(ByVal [event] As String, ByVal pdisp As Object) Implements IHTMLElement2.detachEvent
            If m_Handlers.ContainsKey([event]) Then m_Handlers([event]).Remove(pdisp)
        End Sub

        Public Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection Implements IHTMLElement2.getElementsByTagName
            Return m_Document.ElementsOf(Node, v)
        End Function

        ''' <summary>
        ''' Each handler's first DispId(0) method is called with every parameter Nothing.
        ''' </summary>
        Public Sub FireEvent(ByVal [event] As String)
            If Not m_Handlers.ContainsKey([event]) Then Return
            For Each handler As Object In m_Handlers([event]).ToArray()
                For Each method As MethodInfo In handler.GetType().GetMethods()
                    Dim dispId As DispIdAttribute = CType(Attribute.GetCustomAttribute(method, GetType(DispIdAttribute)), DispIdAttribute)
                    If dispId IsNot Nothing AndAlso dispId.Value = 0 Then
                        method.Invoke(handler, New Object(method.GetParameters().Length - 1) {})
                        Exit For
                    End If
                Next
            Next
        End Sub

        Protected Function Attr(ByVal name As String) As String
            Return HtmlEntity.DeEntitize(Node.GetAttributeValue(name, ""))
        End Function
    End Class

    Public Class HTMLInputElementClass
        Inherits HTMLElementBase
        Implements HTMLInputElement

        Private m_Value As String

        ''' <summary>Raised on every change of value.</summary>
        Public Event ValueChanged As EventHandler

        Public Sub New(ByVal node As HtmlNode, ByVal document As HTMLDocumentClass)
            MyBase.New(node, document)
            m_Value = Attr("value")
        End Sub

        Public ReadOnly Property type() As String Implements HTMLInputElement.type
            Get
                Dim t As String = Attr("type").ToLower()
                Return If(t = "", "text", t)
            End Get
        End Property

        Public Property value() As String Implements HTMLInputElement.value
            Get
                Return m_Value
            End Get
            Set(ByVal value As String)
                ' ValueChanged has no counterpart on mshtml's input element. In Internet Explorer,
                ' setting value from code raises no event.
                If m_Value = value Then Return
                m_Value = value
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property name() As String Implements HTMLInputElement.name
            Get
                Return Attr("name")
            End Get
        End Property

        Public ReadOnly Property id() As String Implements HTMLInputElement.id
            Get
                Return Attr("id")
            End Get
        End Property

        Public Property title() As String Implements HTMLInputElement.title
            Get
                Return Attr("title")
            End Get
            Set(ByVal value As String)
                Node.SetAttributeValue("title", value)
            End Set
        End Property
    End Class

    Public Class HTMLFormElementClass
        Inherits HTMLElementBase
        Implements HTMLFormElement

        Public Sub New(ByVal node As HtmlNode, ByVal document As HTMLDocumentClass)
            MyBase.New(node, document)
        End Sub

        Public ReadOnly Property name() As String
            Get
                Return Attr("name")
            End Get
        End Property

        Public Function getElementsByTagName1(ByVal v As String) As IHTMLElementCollection Implements HTMLFormElement.getElementsByTagName
            Return getElementsByTagName(v)
        End Function

        ''' <summary>The inputs that a submit sends, url-encoded as a browser posts them.</summary>
        Public Function PostData() As String
            Dim fields As New List(Of String)
            For Each input As HTMLInputElementClass In getElementsByTagName("input")
                If input.name <> "" Then fields.Add(Uri.EscapeDataString(input.name) & "=" & Uri.EscapeDataString(input.value))
            Next
            Return String.Join("&", fields)
        End Function

        ''' <summary>Where the form goes: its action against the page's address, or the page itself.</summary>
        Public Function ActionUrl() As String
            If Attr("action") = "" Then Return m_Document.url
            Return New Uri(New Uri(m_Document.url), Attr("action")).ToString()
        End Function
    End Class

    Public Class HTMLWindow2Class
        Implements IHTMLWindow2
        Private m_Document As HTMLDocumentClass

        Public Sub New(ByVal document As HTMLDocumentClass)
            m_Document = document
        End Sub

        Public ReadOnly Property document() As IHTMLDocument2 Implements IHTMLWindow2.document
            Get
                Return m_Document
            End Get
        End Property
    End Class

    Public Class FramesCollectionClass
        Implements FramesCollection
        Private m_Windows As List(Of HTMLWindow2Class)

        Public Sub New(ByVal windows As List(Of HTMLWindow2Class))
            m_Windows = windows
        End Sub

        Public ReadOnly Property length() As Integer Implements FramesCollection.length
            Get
                Return m_Windows.Count
            End Get
        End Property

        ''' <summary>
        ''' Only a numeric index works here. Internet Explorer's frames.item also accepts a frame's
        ''' name.
        ''' </summary>
        Public Function item(ByRef pvarIndex As Object) As Object Implements FramesCollection.item
            Return m_Windows(CInt(pvarIndex))
        End Function
    End Class

    ''' <summary>
    ''' A page read from the pages folder: http://HOST/PATH is PAGES/HOST/PATH, any other address a
    ''' plain 'page not found'. Frames load as documents of their own.
    ''' </summary>
    Public Class HTMLDocumentClass
        Implements IHTMLDocument2, IHTMLDocument3

        Private m_Url As String
        Private m_Html As New HtmlDocument()
        Private m_Elements As New Dictionary(Of HtmlNode, HTMLElementBase)
        Public ReadOnly Frames As New List(Of HTMLWindow2Class)
        Public ReadOnly Found As Boolean

        Shared Sub New()
            ' Inputs belong to their form, as in a browser's DOM.
            HtmlNode.ElementsFlags.Remove("form")
        End Sub

        Public Sub New(ByVal url As String, ByVal pagesFolder As String)
            m_Url = url
            Dim file As String = PageFile(url, pagesFolder)
            Found = file IsNot Nothing
            m_Html.LoadHtml(If(Found, IO.File.ReadAllText(file), "<html><body>page not found</body></html>"))
            For Each node As HtmlNode In m_Html.DocumentNode.Descendants()
                If node.Name = "input" Then m_Elements(node) = New HTMLInputElementClass(node, Me)
                If node.Name = "form" Then m_Elements(node) = New HTMLFormElementClass(node, Me)
                If (node.Name = "iframe" OrElse node.Name = "frame") AndAlso node.GetAttributeValue("src", "") <> "" Then
                    Dim src As String = New Uri(New Uri(url), HtmlEntity.DeEntitize(node.GetAttributeValue("src", ""))).ToString()
                    Frames.Add(New HTMLWindow2Class(New HTMLDocumentClass(src, pagesFolder)))
                End If
            Next
        End Sub

        Private Shared Function PageFile(ByVal url As String, ByVal pagesFolder As String) As String
            Dim uri As Uri = Nothing
            ' Only http addresses are read from the pages folder; https and anything else give
            ' "page not found".
            If Not Uri.TryCreate(url, UriKind.Absolute, uri) OrElse uri.Scheme <> "http" OrElse uri.Host = "" Then Return Nothing
            Dim file As String = Path.Combine(pagesFolder, uri.Host, Uri.UnescapeDataString(uri.AbsolutePath.TrimStart("/"c)))
            If Directory.Exists(file) Then file = Path.Combine(file, "index.html")
            Return If(IO.File.Exists(file), file, Nothing)
        End Function

        Public ReadOnly Property url() As String Implements IHTMLDocument2.url
            Get
                Return m_Url
            End Get
        End Property

        Public ReadOnly Property frames1() As FramesCollection Implements IHTMLDocument2.frames
            Get
                Return New FramesCollectionClass(Frames)
            End Get
        End Property

        ''' <summary>
        ''' With no title element this gives the URL, whereas document.title in Internet Explorer is
        ''' then empty.
        ''' </summary>
        Public ReadOnly Property Title() As String
            Get
                Dim node As HtmlNode = m_Html.DocumentNode.SelectSingleNode("//title")
                Return If(node Is Nothing, m_Url, HtmlEntity.DeEntitize(node.InnerText))
            End Get
        End Property

        Public Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection Implements IHTMLDocument3.getElementsByTagName
            Return ElementsOf(m_Html.DocumentNode, v)
        End Function

        ''' <summary>
        ''' Only input and form elements have wrappers, so any other tag gives an empty collection,
        ''' unlike mshtml, which returns every matching element.
        ''' </summary>
        Public Function ElementsOf(ByVal root As HtmlNode, ByVal tag As String) As IHTMLElementCollection
            Dim result As New List(Of Object)
            For Each node As HtmlNode In root.Descendants(tag.ToLower())
                If m_Elements.ContainsKey(node) Then result.Add(m_Elements(node))
            Next
            Return New HTMLElementCollectionClass(result)
        End Function

        Public Function Forms() As List(Of HTMLFormElementClass)
            Return m_Elements.Values.OfType(Of HTMLFormElementClass)().ToList()
        End Function
    End Class

End Namespace
