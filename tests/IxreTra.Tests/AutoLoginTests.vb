' Drives the toolbar's automatic login from start to finish. Each test writes its pages with Page
' and opens a BrowserForm logged into a fresh local account that holds the logins it needs. It
' then waits for the page's inputs to be filled, or types into the page's boxes and submits.
' Windows the program shows are answered ahead of time with OnForm and OnMessage: the watcher
' gives each window to the first waiting answer of its type, so answers of one type must be
' registered in the order the windows appear, and before the step that shows them. Results are
' read from the page's inputs, the answered message texts and
' AutoLoginManager.Instance.LoginInfos.
Imports IxreTra
Imports IxreTra.Forms
Imports IxreTra.Forms.Login
Imports IxreTra.Forms.LoginInfoForms
Imports IxreTra.Managers

''' <summary>
''' LoginThread with the toolbar in the stand-in browser: fills, records and updates logins.
''' </summary>
Public Class AutoLoginTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so this drops answers and message texts that an
    ''' earlier test left waiting or recorded.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub
    ''' <summary>
    ''' Page keys are the input type and name joined by an underscore (ProfileTests reads text_user
    ''' and password_pw this way), so logins saved with text_user and password_pass fit this form.
    ''' </summary>
    Const LoginForm As String = "<form><input type='text' name='user'><input type='password' name='pass'></form>"

    ''' <summary>
    ''' The order matters: the account is written and logged out first, the browser opens logged out
    ''' on no page, the toolbar login loads the account with secret1, and only then is url loaded,
    ''' so the page opens with the saved logins in place; the caller disposes the form.
    ''' </summary>
    Private Function LoggedInBrowser(ByVal url As String, ByVal ParamArray logins As Profile.LoginInfo()) As Browser.BrowserForm
        Dim file As String = LocalAccount("secret1", logins)
        Dim b As Browser.BrowserForm = OpenBrowser()
        LogIn(b, file, "secret1")
        b.Browser.Navigate(url)
        Return b
    End Function

    <Fact>
    Public Sub SavedLoginIsFilledWhenItsPageLoads()
        Dim url As String = Page("http://fill.example/login.html", LoginForm)
        Using b = LoggedInBrowser(url, Login("Fill", url, "text_user", "bob", "password_pass", "pw1"))
            Dim fillThread As Threading.Thread = Nothing
            ' Records the thread that sets the password value; the assertion below expects the
            ' test's own thread, which owns the browser window and pumps its messages inside
            ' WaitFor.
            AddHandler CType(Input(b, "pass"), mshtml.HTMLInputElementClass).ValueChanged, Sub(s, e) fillThread = Threading.Thread.CurrentThread
            WaitFor(Function() Input(b, "pass").value = "pw1")
            Assert.Same(Threading.Thread.CurrentThread, fillThread)
            Assert.Equal("bob", Input(b, "user").value)
            ' The browser's box for the input, named input_ plus the input name as Fill uses, must
            ' show the filled value too, and it is polled rather than read at once.
            WaitFor(Function() Find(Of TextBox)(b, "input_user").Text = "bob")
        End Using
    End Sub

    <Fact>
    Public Sub SubmittedNewLoginIsRecorded()
        ' The query string is there on purpose: the recorded URL is expected without ?x=1, and the
        ' caption is expected to be the host.
        Dim url As String = Page("http://record.example/login.html?x=1", LoginForm)
        Using b = LoggedInBrowser(url)
            Pause(1.5)
            Fill(b, "user", "ann")
            Fill(b, "pass", "pw2")
            ' Answers of one type are used in order: the first message box gets Yes, the group
            ' form is set to Shops, and the second message box gets OK; its text is the last one
            ' in Messages.
            OnMessage("buttonYes")
            OnForm(Of RecordLoginInfoForm)(Sub(f)
                                               Type(f, "textGroup", "Shops")
                                               Click(f, "buttonOK")
                                           End Sub)
            OnMessage()
            Submit(b)
            ' Single also checks that the submit recorded exactly one login.
            Dim info As Profile.LoginInfo = AutoLoginManager.Instance.LoginInfos.Single()
            Assert.Equal("http://record.example/login.html", info.URL)
            Assert.Equal("record.example", info.Caption)
            Assert.Equal("ann", info.LoginInputs.First(Function(i) i.inputId = "text_user").val)
            Assert.Contains("had been recorded and saved", Messages.Last())
            ' The group typed into RecordLoginInfoForm is expected to appear as a toolbar item.
            Assert.NotNull(ToolbarItem(b, "Shops"))
        End Using
    End Sub

    <Fact>
    Public Sub LoginInsideAFrameIsFilled()
        Dim inner As String = Page("http://frame.example/inner.html", LoginForm)
        ' The saved login is tied to the outer page's URL while the form lives in the inner frame;
        ' Input searches the main document and its frames.
        Dim outer As String = Page("http://frame.example/outer.html", "<iframe src='inner.html'></iframe>")
        Using b = LoggedInBrowser(outer, Login("Framed", outer, "text_user", "fred", "password_pass", "pw3"))
            ' Input returns Nothing until the frame's document holds the form, so the null check
            ' keeps the wait from throwing.
            WaitFor(Function() Input(b, "user") IsNot Nothing AndAlso Input(b, "user").value = "fred")
        End Using
    End Sub

    <Fact>
    Public Sub ChooserPicksAmongTwoFittingLogins()
        Dim url As String = Page("http://two.example/login.html", LoginForm)
        ' Registered before LoggedInBrowser, which loads the page itself, so the answer is waiting
        ' when the chooser shows; index 1 is the second fitting login, so the user box should get
        ' two.
        OnForm(Of LinkSelectionForm)(Sub(f)
                                         Find(Of ListBox)(f, "listLinks").SelectedIndex = 1
                                         Click(f, "buttonOK")
                                     End Sub)
        Using b = LoggedInBrowser(url, Login("First", url, "text_user", "one", "password_pass", "p1"), Login("Second", url, "text_user", "two", "password_pass", "p2"))
            WaitFor(Function() Input(b, "user").value = "two")
        End Using
    End Sub

    <Fact>
    Public Sub DifferentInputNamesAreGuessedWithNotice()
        ' The page's keys are text_login_name, text_remember and password_pwd, and none equals the
        ' saved text_loginname or password_pass, so filling needs a guess.
        Dim url As String = Page("http://guess.example/login.html", "<form><input type='text' name='login_name'><input type='text' name='remember'><input type='password' name='pwd'></form>")
        Dim saved As Profile.LoginInfo = Login("Guess", url, "text_loginname", "gus", "password_pass", "pw4")
        Dim notice As Form = Nothing
        ' Only keeps the notice window; it is left open, and the test waits for it to show.
        OnForm(Of SiteGuessForm)(Sub(f) notice = f)
        Using b = LoggedInBrowser(url, saved)
            WaitFor(Function() Input(b, "pwd").value = "pw4")
            Assert.Equal("gus", Input(b, "login_name").value)
            ' The second text box must stay empty: only the guessed user box gets the saved name.
            Assert.Equal("", Input(b, "remember").value)
            WaitFor(Function() notice IsNot Nothing)
            ' The guess must not rewrite the saved keys.
            Assert.Equal("text_loginname", AutoLoginManager.Instance.LoginInfos.Single().LoginInputs(0).inputId)

            ' With three password boxes, the first should get the saved password, and the new one
            ' should replace it; it is looked up by the password prefix rather than by position.
            b.Browser.Navigate(Page("http://guess.example/password.html", "<form><input type='password' name='old'><input type='password' name='new'><input type='password' name='confirm'></form>"))
            WaitFor(Function() Input(b, "old").value = "pw4")
            SubmitPasswordChange(b, "new", "pw5", "confirm", "pw5")
            Assert.Equal("pw5", AutoLoginManager.Instance.LoginInfos.Single().LoginInputs.First(Function(i) i.inputId.StartsWith("password")).val)
        End Using
    End Sub

    <Fact>
    Public Sub ProtectedLoginAsksForTheMasterPassword()
        Dim url As String = Page("http://protected.example/login.html", LoginForm)
        Dim info As Profile.LoginInfo = Login("Safe", url, "text_user", "sam", "password_pass", "pw5")
        info.Protected = True
        ' The message answer is registered only once PasswordForm shows, so it waits for the box
        ' the wrong password brings up; the second try types secret1, the account password
        ' LoggedInBrowser uses.
        OnForm(Of PasswordForm)(Sub(f)
                                    OnMessage()
                                    Type(f, "textPassword", "wrong!")
                                    Click(f, "buttonOK")
                                    Type(f, "textPassword", "secret1")
                                    Click(f, "buttonOK")
                                End Sub)
        Using b = LoggedInBrowser(url, info)
            WaitFor(Function() Input(b, "user").value = "sam")
            ' Exactly one message is expected: the right password must bring no further box.
            Assert.Equal("Wrong password !", Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ChangedValuesUpdateTheSavedLogin()
        Dim url As String = Page("http://update.example/login.html", LoginForm)
        Using b = LoggedInBrowser(url, Login("Upd", url, "text_user", "ursula", "password_pass", "old1"))
            ' The saved value must be filled first, so that typing new1 changes a filled login.
            WaitFor(Function() Input(b, "pass").value = "old1")
            Pause(1.5)
            Fill(b, "pass", "new1")
            ' Save accepts the suggested update; the message box after it is answered OK and read
            ' below.
            OnForm(Of SuggestNewLoginInfo)(Sub(f) Click(f, "buttonSave"))
            OnMessage()
            Submit(b)
            Assert.Equal("Login values Changed !", Messages.Single())
            ' Index 1 is password_pass, the second key Login set, since SetKey keeps insertion
            ' order.
            Assert.Equal("new1", AutoLoginManager.Instance.LoginInfos(0).LoginInputs(1).val)
        End Using
    End Sub

    ''' <summary>
    ''' Types into the page's boxes: name, value, name, value...
    ''' </summary>
    Private Sub FillAll(ByVal b As Browser.BrowserForm, ByVal fields As String())
        ' Walks name and value pairs; an odd count throws IndexOutOfRangeException, since fields(i
        ' + 1) then lies past the end.
        For i As Integer = 0 To fields.Length - 1 Step 2
            Fill(b, fields(i), fields(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Fills the page's boxes, submits, and records the form as a registration.
    ''' </summary>
    Private Sub SubmitRegistration(ByVal b As Browser.BrowserForm, ByVal ParamArray fields As String())
        ' All four answers are registered before Submit, in the order the windows are expected:
        ' form type, Yes to record, the record form, then the closing message.
        FillAll(b, fields)
        OnForm(Of SelectFormTypeForm)(Sub(f) Click(f, "buttonOK"))
        OnMessage("buttonYes")
        OnForm(Of RecordLoginInfoForm)(Sub(f) Click(f, "buttonOK"))
        OnMessage()
        Submit(b)
    End Sub

    <Fact>
    Public Sub RegistrationIsRecordedAndBecomesALoginAtItsFirstFill()
        Dim register As String = Page("http://www.reg.example/signup.html", "<form><input type='text' name='user'><input type='text' name='mail'><input type='password' name='pass'><input type='password' name='pass2'></form>")
        Dim login As String = Page("http://members.reg.example/login.html", LoginForm)
        Using b = LoggedInBrowser(register)
            Pause(1.5)
            SubmitRegistration(b, "user", "rita", "mail", "rita@reg.example", "pass", "pw6", "pass2", "pw6")
            Dim info As Profile.LoginInfo = AutoLoginManager.Instance.LoginInfos.Single()
            Assert.Equal("true", info.IsRegister)
            ' A registration is saved with the scheme and host only, without the path.
            Assert.Equal("http://www.reg.example", info.URL)

            ' A host without dots checks the same trimming on an intranet name.
            b.Browser.Navigate(Page("http://intranet/signup.html", "<form><input type='text' name='user'><input type='password' name='pass'><input type='password' name='pass2'></form>"))
            Pause(1.5)
            ' This submit follows the first within seconds, so the submit pause is cleared first.
            AllowSubmit(b)
            SubmitRegistration(b, "user", "ida", "pass", "pw7", "pass2", "pw7")
            Assert.Equal("http://intranet", AutoLoginManager.Instance.LoginInfos.Last().URL)

            b.Browser.Navigate(login)
            ' The login page on another host of the same site is filled from the registration, and
            ' that same object then becomes a login for the page: its flag turns to false and its
            ' URL to the login page's URL.
            WaitFor(Function() Input(b, "pass").value = "pw6")
            WaitFor(Function() info.IsRegister = "false")
            Assert.Equal(login, info.URL)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the page's boxes, submits, and agrees to change the saved password.
    ''' </summary>
    Private Sub SubmitPasswordChange(ByVal b As Browser.BrowserForm, ByVal ParamArray fields As String())
        ' Clears the submit pause first, so the submit below counts even if another came shortly
        ' before.
        AllowSubmit(b)
        FillAll(b, fields)
        OnMessage("buttonYes")
        Submit(b)
    End Sub

    <Fact>
    Public Sub ChangePasswordPageGetsTheOldPasswordAndStoresTheNewOne()
        Dim url As String = Page("http://change.example/login.html", LoginForm)
        ' newpass comes before oldpass, so the saved password must go into the box named oldpass,
        ' not into the first password box.
        Dim change As String = Page("http://change.example/password.html", "<form><input type='password' name='newpass'><input type='password' name='oldpass'><input type='password' name='confirm'></form>")
        Using b = LoggedInBrowser(url, Login("Chg", url, "text_user", "carl", "password_pass", "old2"))
            WaitFor(Function() Input(b, "pass").value = "old2")
            b.Browser.Navigate(change)
            WaitFor(Function() Input(b, "oldpass").value = "old2")
            Assert.Equal("", Input(b, "newpass").value)
            SubmitPasswordChange(b, "newpass", "new2", "confirm", "new2")
            Assert.Equal("new2", AutoLoginManager.Instance.LoginInfos(0).LoginInputs(1).val)

            ' A change form taken for a registration at detection, with its old and new passwords.
            b.Browser.Navigate(Page("http://change.example/account.html", "<form><input type='text' name='user'><input type='password' name='old'><input type='password' name='new'></form>"))
            Pause(1.5)
            ' old gets the current password and new the next one; only a single Yes is answered
            ' here, unlike SubmitRegistration.
            SubmitPasswordChange(b, "old", "new2", "new", "new3")
            Assert.Equal("new3", AutoLoginManager.Instance.LoginInfos(0).LoginInputs(1).val)
        End Using
    End Sub

    <Fact>
    Public Sub LoggedOutLoginPageOffersLoginUntilDeclined()
        Dim url As String = Page("http://offer.example/login.html", LoginForm)
        Dim offers As Integer = 0
        ' The first offer is cancelled; the second answer only counts, so offers would reach 2 if
        ' it ever ran.
        OnForm(Of RequestForLoginForm)(Sub(f)
                                           offers += 1
                                           Click(f, "buttonCancel")
                                       End Sub)
        OnForm(Of RequestForLoginForm)(Sub(f) offers += 1)
        ' OpenBrowser resets s_AskForLogin and RequestForLoginForm's last creation time, so the
        ' first offer can come at once with no account loaded.
        Using b = OpenBrowser(url)
            WaitFor(Function() offers = 1)
            b.Browser.Navigate(Page("http://offer.example/other.html", LoginForm))
            ' A second login page on the same site; after 3 seconds offers must still be 1, so
            ' cancelling stopped later offers.
            Pause(3)
            Assert.Equal(1, offers)
        End Using
    End Sub

    <Fact>
    Public Sub RecordWithoutPasswordSaysThereIsNothingToRecord()
        Dim url As String = Page("http://empty.example/login.html", LoginForm)
        Using b = LoggedInBrowser(url)
            Pause(1.5)
            OnMessage()
            ' With no saved logins and empty page boxes, Record must answer with a single message.
            ToolbarItem(b, "Record").PerformClick()
            Assert.Equal("No Login information to record !", Messages.Single())
        End Using
    End Sub
End Class
