' Test helpers: they drive the program's windows as a user would, run the service stand-in and
' write pages for the stand-in browser.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Browser
Imports IxreTra
Imports IxreTra.Forms
Imports IxreTra.Managers
Imports mshtml

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Harness
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ixretra-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Pages As String = Path.Combine(Folder, "pages")
    ''' <summary>Texts of the BaseMessageBoxes that the user answered.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private s_Watchers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private s_Handled As New HashSet(Of Form)
    Private s_Watcher As Thread
    Private ReadOnly ThreadType As Type = GetType(IxreTraToolbar).Assembly.GetType("IxreTra.AutomaticLogin.LoginThread")
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Public Function Page(ByVal url As String, ByVal body As String) As String
        Dim uri As New Uri(url)
        Dim file As String = Path.Combine(Pages, uri.Host, uri.AbsolutePath.TrimStart("/"c))
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, "<html><body>" & body & "</body></html>")
        Return url
    End Function

    Public Function NewFile(ByVal name As String) As String
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, Guid.NewGuid().ToString("N") & name)
    End Function

    ''' <summary>
    ''' The next time a form of type T shows, answer runs on that form's thread.
    ''' </summary>
    Public Sub OnForm(Of T As Form)(ByVal answer As Action(Of T))
        SyncLock s_Watchers
            s_Watchers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) answer(CType(f, T))))
            If s_Watcher Is Nothing Then
                s_Watcher = New Thread(AddressOf Watch)
                s_Watcher.IsBackground = True
                s_Watcher.Start()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' The next message box is read into Messages and answered with the button of that name.
    ''' </summary>
    Public Sub OnMessage(Optional ByVal button As String = "buttonOK")
        OnForm(Of BaseMessageBox)(Sub(b)
                                      Messages.Add(Find(Of Label)(b, "labelTxt").Text)
                                      Click(b, button)
                                  End Sub)
    End Sub

    Private Sub Watch()
        While True
            Thread.Sleep(150)
            Dim forms As Form() = {}
            Try
                forms = Application.OpenForms.Cast(Of Form)().ToArray()
            Catch
            End Try
            SyncLock s_Watchers
                s_Handled.RemoveWhere(Function(f) Not forms.Contains(f) OrElse Not f.Visible)
                For Each f As Form In forms
                    If s_Handled.Contains(f) OrElse Not f.Visible OrElse Not f.IsHandleCreated Then Continue For
                    Dim i As Integer = s_Watchers.FindIndex(Function(w) w.Key.IsInstanceOfType(f))
                    If i < 0 Then Continue For
                    s_Handled.Add(f)
                    f.BeginInvoke(s_Watchers(i).Value, f)
                    s_Watchers.RemoveAt(i)
                Next
            End SyncLock
        End While
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).First(), T)
    End Function

    Public Sub Click(ByVal form As Control, ByVal name As String)
        Dim c As Control = form.Controls.Find(name, True).First()
        If TypeOf c Is LinkLabel Then
            GetType(LinkLabel).GetMethod("OnLinkClicked", Hidden).Invoke(c, {New LinkLabelLinkClickedEventArgs(CType(c, LinkLabel).Links(0))})
        ElseIf TypeOf c Is CheckBox Then
            CType(c, CheckBox).Checked = Not CType(c, CheckBox).Checked
        ElseIf TypeOf c Is RadioButton Then
            CType(c, RadioButton).Checked = True
        Else
            CType(c, Button).PerformClick()
        End If
    End Sub

    Public Sub Type(ByVal form As Control, ByVal name As String, ByVal text As String)
        Find(Of Control)(form, name).Text = text
    End Sub

    ''' <summary>
    ''' Pumps the window messages until condition holds; fails after the time given.
    ''' </summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > until Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Sub Pause(ByVal seconds As Double)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        WaitFor(Function() DateTime.Now > until)
    End Sub

    ''' <summary>
    ''' Forgets the answers and messages of the test before.
    ''' </summary>
    Public Sub Reset()
        SyncLock s_Watchers
            s_Watchers.Clear()
        End SyncLock
        Messages.Clear()
    End Sub

    ''' <summary>
    ''' A logged-out program with the settings at their defaults (but no welcome popup), and the
    ''' stand-in browser with the toolbar opened on url.
    ''' </summary>
    Public Function OpenBrowser(Optional ByVal url As String = "") As BrowserForm
        AutoLoginManager.Instance.Logout()
        GetType(IxreTraToolbar).GetField("s_LoggedIn", Hidden).SetValue(Nothing, False)
        ThreadType.GetField("s_AskForLogin", Hidden).SetValue(Nothing, True)
        GetType(IxreTraToolbar).Assembly.GetType("IxreTra.Forms.Login.RequestForLoginForm").GetField("s_LastCreation", Hidden).SetValue(Nothing, DateTime.MinValue)
        LocalConfiguration.Current.RegistryShowPostLogin = 0
        LocalConfiguration.Current.RegistryConfirmLogout = 1
        LocalConfiguration.Current.RegistrySuggestLogin = 1
        Dim b As New BrowserForm(Pages, url)
        b.Show()
        AllowSubmit(b)
        WaitFor(Function() url = "" OrElse b.Browser.LocationURL = url)
        Return b
    End Function

    ''' <summary>
    ''' Lifts LoginThread's 3 second pause between form submits.
    ''' </summary>
    Public Sub AllowSubmit(ByVal b As BrowserForm)
        Dim thread As Object = GetType(IxreTraToolbar).GetField("m_LoginThread", Hidden).GetValue(b.Toolbar)
        ThreadType.GetField("m_LastFormSubmit", Hidden).SetValue(thread, DateTime.MinValue)
    End Sub

    Public Function ToolbarItem(ByVal b As BrowserForm, ByVal text As String) As ToolStripItem
        Return Find(Of ToolStrip)(b.Toolbar, "toolStrip1").Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
    End Function

    ''' <summary>
    ''' Logs in with LoginForm, as the user would from the toolbar's Login button.
    ''' </summary>
    Public Sub LogIn(ByVal b As BrowserForm, ByVal source As String, ByVal password As String)
        OnForm(Of LoginForm)(Sub(f)
                                 Type(f, "textEmail", source)
                                 Type(f, "textPassword", password)
                                 Click(f, "buttonLogin")
                             End Sub)
        ToolbarItem(b, "Login").PerformClick()
    End Sub

    ''' <summary>
    ''' The next LoginForm gets a wrong password; its message is read, then the form is closed.
    ''' </summary>
    Public Sub WrongPasswordAtNextLogin(ByVal password As String)
        Dim login As Form = Nothing
        OnForm(Of LoginForm)(Sub(f)
                                 login = f
                                 Type(f, "textPassword", password)
                                 Click(f, "buttonLogin")
                             End Sub)
        OnForm(Of BaseMessageBox)(Sub(m)
                                      Messages.Add(Find(Of Label)(m, "labelTxt").Text)
                                      Click(m, "buttonOK")
                                      login.Close()
                                  End Sub)
    End Sub

    ''' <summary>
    ''' A new local account's .lo file, holding the given logins.
    ''' </summary>
    Public Function LocalAccount(ByVal password As String, ByVal ParamArray logins As Profile.LoginInfo()) As String
        Dim file As String = NewFile(".lo")
        Assert.Equal("OK", AutoLoginManager.Instance.CreateAccount(file, password, False))
        AutoLoginManager.Instance.LoginInfos.AddRange(logins)
        AutoLoginManager.Instance.SaveLoginInfo()
        AutoLoginManager.Instance.Logout()
        Return file
    End Function

    Public Function Login(ByVal caption As String, ByVal url As String, ByVal ParamArray inputs As String()) As Profile.LoginInfo
        Dim info As New Profile.LoginInfo() With {.Caption = caption, .URL = url}
        For i As Integer = 0 To inputs.Length - 1 Step 2
            info.LoginInputs.SetKey(inputs(i), inputs(i + 1))
        Next
        Return info
    End Function

    ''' <summary>
    ''' The page's input of that name, in the page or its frames.
    ''' </summary>
    Public Function Input(ByVal b As BrowserForm, ByVal name As String) As HTMLInputElement
        Dim docs As New List(Of HTMLDocumentClass) From {CType(b.Browser.Document, HTMLDocumentClass)}
        docs.AddRange(docs(0).Frames.Select(Function(w) CType(w.document, HTMLDocumentClass)))
        For Each doc As HTMLDocumentClass In docs
            For Each i As HTMLInputElement In doc.getElementsByTagName("input")
                If i.name = name Then Return i
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Types into the page's box of that input, as the user would.
    ''' </summary>
    Public Sub Fill(ByVal b As BrowserForm, ByVal name As String, ByVal text As String)
        Type(b, "input_" & name, text)
    End Sub

    Public Sub Submit(ByVal b As BrowserForm)
        b.Controls.Find("panelPage", True).First().Controls.OfType(Of Button)().First(Function(c) c.Text = "Submit").PerformClick()
    End Sub
End Module
