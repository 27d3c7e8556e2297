''' <summary>
''' Drives the lecturer control panel over HTTP: signing in and out, the main page, editing one's
''' own info, changing the password and the lectures page. Each test makes its own Browser, so
''' cookies and session are never shared between tests. The "Site" collection makes every test here
''' run against one site and one database started by the Site fixture. Only the two tests that
''' change a lecturer's data sign in as sara and omar, and no other test here uses those accounts,
''' so their edits cannot change another test's result.
''' </summary>
<Collection("Site")>
Public Class ControlPanelTests
    Private Const Content As String = "ctl00$ContentPlaceHolder1$"
    Private Const LoginFailed As String = "Please insert valid lecturer Email and password"

    ''' <summary>
    ''' The GET comes first because Post sends back the hidden fields of the last page fetched, view
    ''' state included. The reply is returned unfollowed: success is a redirect read from Location,
    ''' failure is the login page itself carrying the message.
    ''' </summary>
    Private Shared Function SignIn(browser As Browser, email As String, password As String) As Reply
        browser.GetPage("/Login.aspx")
        Return browser.Post("/Login.aspx", "TxbLecturerEmail", email, "TxbPassword", password, "BtnLogin", "Login")
    End Function

    ' Signs in and follows the redirect to the control panel's main page, as a browser does.
    Private Shared Function SignedIn(email As String, password As String) As Browser
        Dim browser As New Browser
        ' Location may come with or without a leading slash, so it is trimmed and one slash is put
        ' back to get a path under the base address.
        browser.GetPage("/" & SignIn(browser, email, password).Location.TrimStart("/"c))
        Return browser
    End Function

    <Fact>
    Public Sub LoginAcceptsOnlyTheRightPassword()
        Assert.Equal("CPLMain.aspx", SignIn(New Browser, "ali@example.com", "secret1").Location.TrimStart("/"c))
        ' A wrong password and an empty email both give the same message on the login page.
        Assert.Equal(LoginFailed, Browser.Text(SignIn(New Browser, "ali@example.com", "wrong"), "LblMessageInfo"))
        Assert.Equal(LoginFailed, Browser.Text(SignIn(New Browser, "", "secret1"), "LblMessageInfo"))
    End Sub

    <Fact>
    Public Sub MainPageShowsLecturerAndLogsOut()
        Dim browser As New Browser
        Dim main = browser.GetPage("/" & SignIn(browser, "ali@example.com", "secret1").Location.TrimStart("/"c))
        Assert.Equal("Ali Hassan", Browser.Text(main, "IDFullName"))
        Assert.Equal("ali@example.com", Browser.Text(main, "IDEmail"))
        Assert.Matches("Ali Hassan\s+Logout", Browser.Value(main, "BtnLogOut"))
        ' The logout button belongs to the master page, so its field name has only the ctl00$
        ' prefix and not the content placeholder prefix.
        Assert.Equal("index.aspx", browser.Post("/CPLMain.aspx", "ctl00$BtnLogOut", "Logout").Location.TrimStart("/"c))
    End Sub

    <Fact>
    Public Sub OwnInfoIsSavedOnlyWhenEdited()
        Dim browser = SignedIn("sara@example.com", "secret2")
        Assert.Equal("0771", Browser.Value(browser.GetPage("/CPAdminLect.aspx"), "TxbMobileNo"))
        ' The text boxes are posted back unchanged, and in that case no message is shown.
        Assert.Equal("", Browser.Text(browser.Post("/CPAdminLect.aspx", Content & "BtnSave", "Save"), "LblMessage"))
        Dim saved = browser.Post("/CPAdminLect.aspx", Content & "TxbAffilation", "University of Baghdad", Content & "BtnSave", "Save")
        Assert.Equal("Changed is saved", Browser.Text(saved, "LblMessage"))
        ' Reading the page again shows the edit was stored and that the full name was left as it
        ' was.
        Dim again = browser.GetPage("/CPAdminLect.aspx")
        Assert.Equal("University of Baghdad", Browser.Value(again, "TxbAffilation"))
        Assert.Equal("Sara Karim", Browser.Value(again, "TxbFullName"))
        ' Opened straight after signing in, before the main page.
        Dim first As New Browser
        ' The redirect is not followed, so this session never opens the main page before the info
        ' page.
        SignIn(first, "sara@example.com", "secret2")
        Assert.Equal("University of Baghdad", Browser.Value(first.GetPage("/CPAdminLect.aspx"), "TxbAffilation"))
    End Sub

    Private Shared Function ChangePassword(browser As Browser, old As String, password As String, confirm As String) As Reply
        Return browser.Post("/ChangePassword.aspx", Content & "TxbOldPassword", old, Content & "TxbNewPassword", password,
                            Content & "TxbConfirmNewPassword", confirm, Content & "BtnSave", "Save")
    End Function

    <Fact>
    Public Sub PasswordChangesWithTheRightOldPassword()
        Dim browser = SignedIn("omar@example.com", "secret3")
        Assert.Equal("omar@example.com", Browser.Value(browser.GetPage("/ChangePassword.aspx"), "TxbEmail"))
        Assert.Equal("Password successfully changed", Browser.Text(ChangePassword(browser, "secret3", "newer3", "newer3"), "LblPasswordChange"))
        ' A fresh browser signing in with the new password proves the change was stored.
        Assert.Equal("CPLMain.aspx", SignIn(New Browser, "omar@example.com", "newer3").Location.TrimStart("/"c))
    End Sub

    <Fact>
    Public Sub WrongPasswordsAreRefusedUntilAttemptsRunOut()
        Dim browser = SignedIn("ali@example.com", "secret1")
        browser.GetPage("/ChangePassword.aspx")
        Assert.Equal("Invalid password", Browser.Text(ChangePassword(browser, "wrong", "x", "x"), "LblMessage"))
        Assert.Equal("Invalid password", Browser.Text(ChangePassword(browser, "secret1", "x", "y"), "LblMessage"))
        ' Wrong old passwords and mismatched confirmations both count here. On the fifth refused
        ' post in a row (lines above included), the reply is a redirect to index.aspx instead of
        ' the page.
        ChangePassword(browser, "wrong", "x", "x")
        ChangePassword(browser, "wrong", "x", "x")
        Assert.Equal("index.aspx", ChangePassword(browser, "wrong", "x", "x").Location.TrimStart("/"c))
        ' Running out of attempts neither changes nor locks the password.
        Assert.Equal("CPLMain.aspx", SignIn(New Browser, "ali@example.com", "secret1").Location.TrimStart("/"c))
    End Sub

    <Fact>
    Public Sub LecturesPageOpensInTheControlPanel()
        Dim browser = SignedIn("ali@example.com", "secret1")
        Dim page = browser.GetPage("/CPAdminLectures.aspx")
        Assert.Equal("Lectures", Browser.Text(page, "Label1"))
        Assert.Matches("Ali Hassan\s+Logout", Browser.Value(page, "BtnLogOut"))
    End Sub
End Class
