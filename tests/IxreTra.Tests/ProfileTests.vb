Imports IxreTra
Imports IxreTra.Forms
Imports IxreTra.HTML
Imports IxreTra.Managers
Imports IxreTra.Profile
Imports mshtml

''' <summary>
''' The saved logins, their storage and the form analysis they rest on.
''' </summary>
Public Class ProfileTests
    ''' <summary>
    ''' xUnit makes a new instance per test, so this clears answers and messages left by the
    ''' previous test.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' The answer is registered before ShowDialog, which blocks the test thread until the form
    ''' closes. A wrong password goes through WrongPasswordAtNextLogin, which reads the error and
    ''' closes the form, and a modal form closed that way returns Cancel.
    ''' </summary>
    Private Sub LoginWithLoginForm(ByVal source As String, ByVal password As String, ByVal expected As DialogResult)
        Dim f As New LoginForm(source, False)
        If expected = DialogResult.OK Then
            OnForm(Of LoginForm)(Sub(l)
                                     Type(l, "textPassword", password)
                                     Click(l, "buttonLogin")
                                 End Sub)
        Else
            WrongPasswordAtNextLogin(password)
        End If
        Assert.Equal(expected, f.ShowDialog())
    End Sub

    <Fact>
    Public Sub LocalAccountLogsInKeepsItsLoginsAndRefusesAWrongPassword()
        ' hidden-value and bob are checked below to be absent from the file text, so saved values
        ' are not written in plain text.
        Dim file As String = LocalAccount("secret1", Login("Mail", "http://mail.example/in", "text_user", "bob", "password_pass", "hidden-value"))
        LoginWithLoginForm(file, "secret1", DialogResult.OK)
        Assert.Equal("bob", AutoLoginManager.Instance.LoginInfos.Single().LoginInputs(0).val)
        Assert.DoesNotContain("hidden-value", IO.File.ReadAllText(file))
        Assert.DoesNotContain("bob", IO.File.ReadAllText(file))

        AutoLoginManager.Instance.Logout()
        ' Logged out first, so the wrong password is tried on a fresh load; the single expected
        ' message joins two lines with vbCrLf.
        LoginWithLoginForm(file, "secret2", DialogResult.Cancel)
        Assert.Equal("Failed to load login information !" & vbCrLf & "Wrong password !", Messages.Single())
    End Sub

    <Fact>
    Public Sub RemoteAccountKeepsItsLoginsOnTheServiceAndChangesItsPassword()
        ' A fresh name per run, since the service keeps its users in its data file across runs and
        ' refuses a name it already has.
        Dim user As String = Guid.NewGuid().ToString("N") & "@mail.example"
        Assert.Equal("OK", AutoLoginManager.Instance.CreateAccount(user, "secret1", True))
        ' The same name again must be refused.
        Assert.StartsWith("The server refused", AutoLoginManager.Instance.CreateAccount(user, "secret1", True))
        AutoLoginManager.Instance.LoginInfos.Add(Login("Shop", "http://shop.example/in", "text_user", "sue"))
        Assert.True(AutoLoginManager.Instance.SaveLoginInfo())
        ' After the change, the old password must fail and the new one must load the same saved
        ' login; LoadInfo takes the password before the user.
        Assert.True(AutoLoginManager.Instance.ChangePassword("secret1", "secret2"))
        AutoLoginManager.Instance.Logout()

        Assert.StartsWith("Error", AutoLoginManager.Instance.LoadInfo("secret1", user, True))
        Assert.Equal("OK", AutoLoginManager.Instance.LoadInfo("secret2", user, True))
        Assert.Equal("sue", AutoLoginManager.Instance.LoginInfos.Single().LoginInputs(0).val)
        AutoLoginManager.Instance.Logout()
    End Sub

    <Fact>
    Public Sub ExportThenImportIntoAnotherAccountAddsTheNewNames()
        ' The first account holds A and B, and the second holds its own B with another URL, so
        ' only A is new to the second.
        Dim first As String = LocalAccount("secret1", Login("A", "http://a.example/", "text_u", "1"), Login("B", "http://b.example/", "text_u", "2"))
        Dim second As String = LocalAccount("other22", Login("B", "http://b2.example/", "text_u", "3"))
        Dim exported As String = NewFile(".lo")
        AutoLoginManager.Instance.LoadInfo("secret1", first, False)
        AutoLoginManager.Instance.Export(exported)
        AutoLoginManager.Instance.LoadInfo("other22", second, False)
        ' The export can be read only with the exporting account's password; other22 throws.
        Assert.Throws(Of Security.Cryptography.CryptographicException)(Function() AutoLoginManager.Instance.Import(exported, "other22"))
        ' Returns 1, the count of logins added: B already exists by caption and keeps its own URL,
        ' and the reload below shows the import was saved.
        Assert.Equal(1, AutoLoginManager.Instance.Import(exported, "secret1"))
        AutoLoginManager.Instance.LoadInfo("other22", second, False)
        Assert.Equal({"B", "A"}, AutoLoginManager.Instance.LoginInfos.Select(Function(i) i.Caption).ToArray())
        Assert.Equal("http://b2.example/", AutoLoginManager.Instance.LoginInfos(0).URL)
        AutoLoginManager.Instance.Logout()
    End Sub

    <Fact>
    Public Sub LookUpsFitByUrlSiteOfRegistrationAndCaption()
        Dim infos As New LoginInfos()
        ' page and other share a URL, register is the site root marked as a registration, and
        ' Elsewhere is on another host.
        Dim page As LoginInfo = Login("Page", "http://www.site.example/login.php")
        Dim other As LoginInfo = Login("Other", "http://www.site.example/login.php")
        Dim register As LoginInfo = Login("Reg", "http://www.site.example")
        register.IsRegister = "true"
        infos.AddRange({page, other, register, Login("Elsewhere", "http://other.example/login.php")})
        Dim specific As Boolean

        ' A page URL matches every login with that URL plus the site's registration, while another
        ' host of the same site matches only the registration and leaves specific False.
        Assert.Equal({page, other, register}, infos.GetLoginInfo("http://www.site.example/login.php", Nothing, specific).ToArray())
        Assert.Equal({register}, infos.GetLoginInfo("http://members.site.example/in.php", Nothing, specific).ToArray())
        Assert.False(specific)
        ' A fitting caption narrows the result to that login and sets specific; the caption of a
        ' login that does not fit the URL leaves all three and specific False.
        Assert.Equal({other}, infos.GetLoginInfo("http://www.site.example/login.php", "Other", specific).ToArray())
        Assert.True(specific)
        Assert.Equal(3, infos.GetLoginInfo("http://www.site.example/login.php", "Elsewhere", specific).Count)
        Assert.False(specific)
        ' GetExactLoginInfo needs both URL and caption to match, so the registration, saved with
        ' the site root, is not found for the page URL.
        Assert.Same(other, infos.GetExactLoginInfo("http://www.site.example/login.php", "Other"))
        Assert.Null(infos.GetExactLoginInfo("http://www.site.example/login.php", "Reg"))
    End Sub

    <Fact>
    Public Sub SetKeyAndXmlRoundTripAsLoginThreadUsesThem()
        Dim info As LoginInfo = Login("Mail", "http://mail.example/in", "text_user", "bob")
        ' SetKey overwrites text_user in place and appends password_pass in order; a value holding
        ' &, < and > must come back unchanged.
        info.LoginInputs.SetKey("text_user", "bill")
        info.LoginInputs.SetKey("password_pass", "p&<1>")
        Assert.Equal({"bill", "p&<1>"}, info.LoginInputs.Select(Function(i) i.val).ToArray())

        ' The clone starts with flags and an extra key. Deserializing replaces its inputs (two
        ' remain, text_old is gone), and its XML then equals the source's, so IsClone is not
        ' written.
        Dim clone As New LoginInfo() With {.IsClone = True, .InputsMatch = True}
        clone.LoginInputs.SetKey("text_old", "x")
        clone.DeSerializeXml(info.SerializeXml())
        Assert.Equal(info.SerializeXml(), clone.SerializeXml())
        Assert.Equal(2, clone.LoginInputs.Count)
        Assert.DoesNotContain("IsClone", clone.SerializeXml())
    End Sub

    <Fact>
    Public Sub GroupsAreTheDistinctCommaSeparatedNames()
        Dim a As LoginInfo = Login("A", "http://a.example/")
        a.Group = "Mail, Work"
        Dim b As LoginInfo = Login("B", "http://b.example/")
        ' Has a trailing space and an empty last item: Groups trims, drops empty items and lists
        ' each name once in first-seen order, and C, with no group, adds nothing.
        b.Group = "Work,Bank ,"
        AutoLoginManager.Instance.LoginInfos.AddRange({a, b, Login("C", "http://c.example/")})
        Assert.Equal({"Mail", "Work", "Bank"}, LoginLinksManager.Groups.ToArray())
        AutoLoginManager.Instance.Logout()
    End Sub

    Private Function Forms(ByVal body As String) As List(Of InputsForm)
        ' A new file name per call keeps pages from earlier calls from being reused; the document
        ' is read from the Pages folder.
        Dim doc As New HTMLDocumentClass(Page("http://forms.example/" & Guid.NewGuid().ToString("N") & ".html", body), Pages)
        Return doc.Forms().Select(Function(f) New InputsForm(f)).ToList()
    End Function

    <Fact>
    Public Sub FormsAreKeyedByTypeAndNameAndClassifiedByTheirInputs()
        Dim f As List(Of InputsForm) = Forms(
            "<form><input type='text' name='user'><input type='password' id='pw'><input type='checkbox' name='keep'></form>" &
            "<form><input name='user'><input name='mail'><input type='password' name='p1'><input type='password' name='p2'></form>" &
            "<form><input type='password' name='old'><input type='password' name='new'><input type='password' name='again'></form>" &
            "<form><input type='password' name='new'><input type='password' name='again'></form>" &
            "<form><input type='text' name='user'><input type='text' name='mail'><input type='password' name='p'></form>" &
            "<form><input type='text' name='q'></form>")
        ' Keys are type and name, or type and id when there is no name; the checkbox is left out
        ' of Inputs.
        Assert.Equal({"text_user", "password_pw"}, f(0).Inputs.Keys.ToArray())
        Assert.Equal({"password_pw"}, f(0).PasswordKeys.ToArray())
        ' Inputs with no type count as text.
        Assert.Equal({"text_user", "text_mail"}, f(1).TextKeys.ToArray())
        ' Two text boxes and two password boxes make a registration, and three password boxes make
        ' a change; with the first argument True, two password boxes are a change too. The
        ' two-text, one-password form f(4) is a login, but it becomes a registration when the
        ' first argument is True, unless the second argument is False. A form with no password is
        ' None.
        Assert.Equal(InputFormType.Login, f(0).GetFormType(False))
        Assert.Equal(InputFormType.Register, f(1).GetFormType(False))
        Assert.Equal(InputFormType.ChangePassword, f(2).GetFormType(False))
        Assert.Equal(InputFormType.ChangePassword, f(3).GetFormType(True))
        Assert.Equal(InputFormType.Login, f(4).GetFormType(False))
        Assert.Equal(InputFormType.Login, f(4).GetFormType(True, False))
        Assert.Equal(InputFormType.Register, f(4).GetFormType(True))
        Assert.Equal(InputFormType.None, f(5).GetFormType(True))
        ' p1 stays empty and p2 gets b, and the password value read is p2's.
        f(1).Inputs("password_p2").value = "b"
        Assert.Equal("b", f(1).GetPasswordValue())
    End Sub
End Class
