' Drives the toolbar of the browser form through full user flows: logging in with local and remote
' accounts, creating accounts in the wizard, logging out with and without confirmation, and using
' settings, change password, manage logins and help. Each test follows the same order: it prepares
' account data, queues the steps for a dialog with OnForm, then clicks the toolbar button that
' opens that dialog. Results are checked through IxreTraToolbar.LoggedIn, the recorded Messages,
' LocalConfiguration.Current and AutoLoginManager. Shared state is reset in the constructor, so no
' test depends on another.
Imports IxreTra
Imports IxreTra.Forms
Imports IxreTra.Forms.Wizard
Imports IxreTra.Managers

''' <summary>
''' The toolbar in the stand-in browser: start, accounts, login, logout and settings.
''' </summary>
Public Class ToolbarTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so this Reset runs before each one.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub StartShowsButtonsAndLogLinks()
        Dim bank As Profile.LoginInfo = Login("Bank", "http://bank.example/", "text_user", "ann")
        ' A comma-separated group puts this login under two toolbar buttons, Money and Work, while
        ' the ungrouped Mail login gets a button of its own.
        bank.Group = "Money, Work"
        ' Both logins are written to one local account file protected by "secret1"; the file path
        ' then serves as the user name when logging in.
        Dim file As String = LocalAccount("secret1", Login("Mail", "http://mail.example/login.html", "text_user", "bob"), bank)
        Using b = OpenBrowser()
            Assert.Equal("Login", ToolbarItem(b, "Login").Text)
            Assert.NotNull(ToolbarItem(b, "Settings"))
            Assert.NotNull(ToolbarItem(b, "Record"))
            LogIn(b, file, "secret1")
            Assert.True(IxreTraToolbar.LoggedIn)
            Assert.NotNull(ToolbarItem(b, "Mail"))
            Dim money As ToolStripDropDownButton = CType(ToolbarItem(b, "Money"), ToolStripDropDownButton)
            Assert.Equal("Bank", money.DropDownItems(0).Text)
            Assert.NotNull(ToolbarItem(b, "Work"))
        End Using
    End Sub

    <Fact>
    Public Sub CreateLocalAccountThenLogOutAndIn()
        Dim file As String = NewFile(".lo")
        Using b = OpenBrowser()
            ' The wizard steps are queued before the Login click below, which is what opens the
            ' login form and then the wizard.
            OnForm(Of LoginForm)(Sub(f) Click(f, "linkNew"))
            OnForm(Of Wizard2)(Sub(w)
                                   Click(w, "radioLocal")
                                   Type(w, "textEmail", file)
                                   Type(w, "textPass1", "secret1")
                                   Type(w, "textPass2", "secret1")
                                   Click(w, "buttonCreate")
                               End Sub)
            ToolbarItem(b, "Login").PerformClick()
            Assert.True(IxreTraToolbar.LoggedIn)
            Assert.True(IO.File.Exists(file))

            ' A confirmation dialog is expected on logout here, so it is answered before Logout is
            ' clicked.
            OnForm(Of Forms.Login.LogOutForm)(Sub(f) Click(f, "buttonYes"))
            ToolbarItem(b, "Logout").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)
            ' After logout the local file path is kept as the last user, so the next login form
            ' can offer it again.
            Assert.Equal(file, LocalConfiguration.Current.RegistryLastUser)

            LogIn(b, file, "secret1")
            Assert.True(IxreTraToolbar.LoggedIn)
        End Using
    End Sub

    Private Sub CreateAccount(ByVal b As Browser.BrowserForm, ByVal user As String, ByVal password As String, ByVal retype As String, Optional ByVal errorShown As Action(Of String) = Nothing)
        OnForm(Of LoginForm)(Sub(f) Click(f, "linkNew"))
        OnForm(Of Wizard2)(Sub(w)
                               If Not user.Contains("@") Then Click(w, "radioLocal")
                               Type(w, "textEmail", user)
                               Type(w, "textPass1", password)
                               Type(w, "textPass2", retype)
                               Click(w, "buttonCreate")
                               ' With an error callback, the wizard's message label is captured
                               ' and the wizard is cancelled, so no account is created and the
                               ' test goes on.
                               If errorShown IsNot Nothing Then
                                   errorShown(Find(Of Label)(w, "labelMsg").Text)
                                   Click(w, "buttonCancel")
                               End If
                           End Sub)
        ToolbarItem(b, "Login").PerformClick()
    End Sub

    <Fact>
    Public Sub CreateRemoteAccountAndLogInWithItAgain()
        ' Guid format "N" gives 32 hex digits with no hyphens, so each run uses an email the
        ' remote store has not seen.
        Dim user As String = Guid.NewGuid().ToString("N") & "@mail.example"
        Using b = OpenBrowser()
            CreateAccount(b, user, "secret1", "secret1")
            Assert.True(IxreTraToolbar.LoggedIn)
            Assert.Equal(1, LocalConfiguration.Current.RegistryIsRemote)
            ' Turning off logout confirmation means no LogOutForm steps are needed before the next
            ' click.
            LocalConfiguration.Current.RegistryConfirmLogout = 0
            ToolbarItem(b, "Logout").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)

            ' Only the next login gets the wrong password. The failure must leave exactly one
            ' message, and then the real password works again.
            WrongPasswordAtNextLogin("wrong!!")
            ToolbarItem(b, "Login").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)
            Assert.StartsWith("Failed to load login information !" & vbCrLf & "Error", Messages.Single())
            LogIn(b, user, "secret1")
            Assert.True(IxreTraToolbar.LoggedIn)
        End Using
    End Sub

    <Fact>
    Public Sub Wizard2RefusesShortPasswordMismatchAndTakenEmail()
        Dim taken As String = Guid.NewGuid().ToString("N") & "@mail.example"
        ' The email is registered beforehand, so the third attempt below hits the taken-email
        ' check.
        Assert.True(RemoteStorage.AddUser(taken, "secret1"))
        Dim errors As New List(Of String)
        Using b = OpenBrowser()
            ' "short" has 5 characters, one below the 6 required, so the length rule fails before
            ' the match or email checks.
            CreateAccount(b, "me@mail.example", "short", "short", AddressOf errors.Add)
            CreateAccount(b, "me@mail.example", "secret1", "secret2", AddressOf errors.Add)
            CreateAccount(b, taken, "secret1", "secret1", AddressOf errors.Add)
            Assert.False(IxreTraToolbar.LoggedIn)
        End Using
        ' The errors arrive in the order of the three CreateAccount calls, and none of them logs
        ' the user in.
        Assert.Equal({"Password is not valid, must be at least 6 characters long.", "Passwords mismatch !", "Email already in use !"}, errors.ToArray())
    End Sub

    <Fact>
    Public Sub LogOutStopsAskingOnceDontShowAgainIsTicked()
        Dim file As String = LocalAccount("secret1")
        Using b = OpenBrowser()
            LogIn(b, file, "secret1")
            ' Answering No keeps the session, as the next assertion shows.
            OnForm(Of Forms.Login.LogOutForm)(Sub(f) Click(f, "buttonNo"))
            ToolbarItem(b, "Logout").PerformClick()
            Assert.True(IxreTraToolbar.LoggedIn)
            OnForm(Of Forms.Login.LogOutForm)(Sub(f)
                                                  ' Ticking the box before Yes stores 0 in
                                                  ' RegistryConfirmLogout, so the later logout needs
                                                  ' no dialog and no queued steps.
                                                  Click(f, "checkNoConfirm")
                                                  Click(f, "buttonYes")
                                              End Sub)
            ToolbarItem(b, "Logout").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)
            Assert.Equal(0, LocalConfiguration.Current.RegistryConfirmLogout)
            LogIn(b, file, "secret1")
            ToolbarItem(b, "Logout").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsCheckBoxesKeepTheirState()
        Using b = OpenBrowser()
            ' Both boxes are clicked once, which flips them from ticked to unticked, and the form
            ' is closed so the Settings click returns.
            OnForm(Of Forms.Settings.SettingsForm)(Sub(f)
                                                       Click(f, "checkSuggestLogin")
                                                       Click(f, "checkConfirmLogout")
                                                       f.Close()
                                                   End Sub)
            ToolbarItem(b, "Settings").PerformClick()
        End Using
        ' A fresh form reads the stored settings again. Its close is queued before ShowDialog so
        ' the modal call returns.
        Dim settings As New Forms.Settings.SettingsForm()
        OnForm(Of Forms.Settings.SettingsForm)(Sub(f) f.Close())
        settings.ShowDialog()
        Assert.False(Find(Of CheckBox)(settings, "checkSuggestLogin").Checked)
        Assert.False(Find(Of CheckBox)(settings, "checkConfirmLogout").Checked)
        ' checkPostLogin is never clicked in this test, yet it must also show unticked.
        Assert.False(Find(Of CheckBox)(settings, "checkPostLogin").Checked)
        Assert.Equal(0, LocalConfiguration.Current.RegistrySuggestLogin)
    End Sub

    <Fact>
    Public Sub ChangePasswordRefusesAWrongCurrentOneThenChangesIt()
        Dim file As String = LocalAccount("secret1")
        Dim shown As New List(Of String)
        Using b = OpenBrowser()
            LogIn(b, file, "secret1")
            OnForm(Of Forms.Settings.SettingsForm)(Sub(f) Click(f, "buttonChangePassword"))
            OnForm(Of Forms.Settings.ChangePasswordForm)(Sub(f)
                                                             ' OnMessage is set up before the clicks, and the
                                                             ' success message is later read from Messages.
                                                             OnMessage()
                                                             Type(f, "textCurrent", "wrong!!")
                                                             Type(f, "textNew", "secret2")
                                                             Type(f, "textRetype", "secret2")
                                                             Click(f, "buttonChange")
                                                             ' After the wrong current password, only textCurrent
                                                             ' is retyped; the new and retyped values stay in
                                                             ' their boxes for the second try.
                                                             shown.Add(Find(Of Label)(f, "labelMsg").Text)
                                                             Type(f, "textCurrent", "secret1")
                                                             Click(f, "buttonChange")
                                                         End Sub)
            ToolbarItem(b, "Settings").PerformClick()
        End Using
        Assert.Equal("Wrong current password !", shown.Single())
        Assert.Equal("Your IxreTra password was changed !", Messages.Single())
        ' LoadInfo returns a status string, so the old password is now refused and only the new
        ' one opens the file.
        Assert.Equal("Wrong password !", AutoLoginManager.Instance.LoadInfo("secret1", file, False))
        Assert.Equal("OK", AutoLoginManager.Instance.LoadInfo("secret2", file, False))
    End Sub

    <Fact>
    Public Sub ManageEditsALoginAndRefusesATakenName()
        ' The page has a text input named user and a password input named pass, the same names as
        ' in the "text_user" and "password_pass" keys of the Mail login.
        Dim url As String = Page("http://manage.example/login.html", "<form><input type='text' name='user'><input type='password' name='pass'></form>")
        Dim file As String = LocalAccount("secret1", Login("Mail", url, "text_user", "bob", "password_pass", "pw"), Login("Bank", "http://bank.example/", "text_user", "ann"))
        Using b = OpenBrowser()
            LogIn(b, file, "secret1")
            OnForm(Of Forms.Settings.SettingsForm)(Sub(f) Click(f, "buttonManage"))
            ' Accepting the default choice edits the first login, Mail, which is index 0 in the
            ' check at the end.
            OnForm(Of Forms.LoginInfoForms.LinkSelectionForm)(Sub(f) Click(f, "buttonOK"))
            OnForm(Of Forms.Settings.EditLoginInfoForm)(Sub(f)
                                                            OnMessage()
                                                            ' "Bank" is already used by the other login, so this
                                                            ' apply must be refused with one message. The second
                                                            ' apply renames the login to Post in group Letters.
                                                            Type(f, "textLoginName", "Bank")
                                                            Click(f, "buttonApply")
                                                            Type(f, "textLoginName", "Post")
                                                            Type(f, "textGroup", "Letters")
                                                            Click(f, "buttonApply")
                                                        End Sub)
            ToolbarItem(b, "Settings").PerformClick()
            Assert.StartsWith("This Name Already exist!", Messages.Single())
            Dim letters As ToolStripDropDownButton = CType(ToolbarItem(b, "Letters"), ToolStripDropDownButton)
            ' Clicking the renamed entry loads its page and fills the user input with "bob";
            ' WaitFor polls until that shows.
            letters.DropDownItems(0).PerformClick()
            WaitFor(Function() Input(b, "user") IsNot Nothing AndAlso Input(b, "user").value = "bob")
            ' Reloading the file shows that the new caption was saved, not just shown on the
            ' toolbar.
            AutoLoginManager.Instance.LoadInfo("secret1", file, False)
            Assert.Equal("Post", AutoLoginManager.Instance.LoginInfos(0).Caption)
        End Using
    End Sub

    <Fact>
    Public Sub HelpLinkOpensTheHelpPage()
        Using b = OpenBrowser()
            ' The help link is queued before the Login click that opens the form, and the browser
            ' must end on the help page.
            OnForm(Of LoginForm)(Sub(f) Click(f, "linkHelp"))
            ToolbarItem(b, "Login").PerformClick()
            Assert.Equal("http://www.ixretra.example/help.html", b.Browser.LocationURL)
        End Using
    End Sub
End Class
