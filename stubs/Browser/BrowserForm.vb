' Stand-in for Internet Explorer: the browser window. It creates the toolbar and hands it the
' browser through SetSite, as IE does with a band, and shows each form of a page as plain text
' boxes bound both ways to the DOM values, with a Submit button per form.
Imports mshtml
Imports SHDocVw

Public Class BrowserForm

    Private m_Browser As WebBrowserClass
    Private m_StartUrl As String

    Public Sub New(ByVal pagesFolder As String, ByVal startUrl As String)
        InitializeComponent()
        m_StartUrl = startUrl
        m_Browser = New WebBrowserClass(pagesFolder)
        AddHandler m_Browser.DocumentComplete, AddressOf Browser_DocumentComplete
        toolbar1.SetSite(m_Browser)
    End Sub

    Public ReadOnly Property Browser() As WebBrowserClass
        Get
            Return m_Browser
        End Get
    End Property

    Public ReadOnly Property Toolbar() As IxreTra.IxreTraToolbar
        Get
            Return toolbar1
        End Get
    End Property

    Private Sub BrowserForm_Shown(ByVal sender As Object, ByVal e As EventArgs)
        If m_StartUrl <> "" Then m_Browser.Navigate(m_StartUrl)
    End Sub

    Private Sub BrowserForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        toolbar1.SetSite(Nothing)
    End Sub

    Private Sub buttonGo_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_Browser.Navigate(textAddress.Text)
    End Sub

    Private Sub Browser_DocumentComplete(ByVal pDisp As Object, ByRef URL As Object)
        textAddress.Text = m_Browser.LocationURL
        panelPage.Controls.Clear()
        AddDocument(CType(m_Browser.Document, HTMLDocumentClass), "")
    End Sub

    ''' <summary>
    ''' This stub draws only text and password inputs as boxes, each form followed by a Submit
    ''' button, and frames nested by indent. Internet Explorer renders the whole page instead.
    ''' </summary>
    Private Sub AddDocument(ByVal doc As HTMLDocumentClass, ByVal indent As String)
        AddLabel(indent & If(doc.Found, doc.Title, "page not found: " & doc.url), True)
        For Each form As HTMLFormElementClass In doc.Forms()
            AddLabel(indent & "Form " & form.name, False)
            For Each input As HTMLInputElementClass In form.getElementsByTagName("input")
                If input.type = "text" OrElse input.type = "password" Then AddInput(input, indent)
            Next
            Dim submit As New Button()
            submit.Text = "Submit"
            submit.Tag = form
            AddHandler submit.Click, AddressOf Submit_Click
            panelPage.Controls.Add(submit)
        Next
        For Each frame As HTMLWindow2Class In doc.Frames
            AddLabel(indent & "Frame: " & frame.document.url, False)
            AddDocument(CType(frame.document, HTMLDocumentClass), indent & "    ")
        Next
    End Sub

    Private Sub AddLabel(ByVal text As String, ByVal bold As Boolean)
        Dim label As New Label()
        label.AutoSize = True
        label.Text = text
        If bold Then label.Font = New Font(label.Font, FontStyle.Bold)
        panelPage.Controls.Add(label)
    End Sub

    ''' <summary>
    ''' A text box bound both ways to the input's DOM value.
    ''' </summary>
    Private Sub AddInput(ByVal input As HTMLInputElementClass, ByVal indent As String)
        AddLabel(indent & If(input.name <> "", input.name, input.id), False)
        Dim box As New TextBox()
        box.Name = "input_" & If(input.name <> "", input.name, input.id)
        box.Width = 250
        box.Text = input.value
        If input.type = "password" Then box.PasswordChar = "*"c
        AddHandler box.TextChanged, Sub(s, a) input.value = box.Text
        AddHandler input.ValueChanged, Sub(s, a)
                                           If Not box.IsDisposed Then box.Text = input.value
                                       End Sub
        panelPage.Controls.Add(box)
    End Sub

    Private Sub Submit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Submitting this way runs the form's onsubmit handlers and BeforeNavigate2. Nothing else
        ' on the page raises events here, unlike Internet Explorer, where clicks and keys do too.
        m_Browser.Submit(CType(CType(sender, Button).Tag, HTMLFormElementClass))
    End Sub
End Class
