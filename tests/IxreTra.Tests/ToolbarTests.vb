Imports IxreTra
Imports IxreTra.Forms
Imports IxreTra.Forms.Wizard
Imports IxreTra.Managers

''' <summary>
''' The toolbar in the stand-in browser: start, accounts, login, logout and settings.
''' </summary>
Public Class ToolbarTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub StartShowsButtonsAndLogLinks()
        Dim bank As Profile.LoginInfo = Login("Bank", "http://bank.example/", "text_user", "ann")
        bank.Group = "Money, Work"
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

            OnForm(Of Forms.Login.LogOutForm)(Sub(f) Click(f, "buttonYes"))
            ToolbarItem(b, "Logout").PerformClick()
            Assert.False(IxreTraToolbar.LoggedIn)
            Assert.Equal(file, LocalConfiguration.Current.RegistryLastUser)

            LogIn(b, file, "secret1")
            Assert.True(IxreTraToolbar.LoggedIn)
        End Using
    End Sub
End Class
