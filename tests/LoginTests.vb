Imports System.Security.Cryptography
Imports System.Text

Public Class LoginTests
    <Fact>
    Public Sub RegisteredUserIsSavedWithSaltedHashAndCanLogIn()
        ' Ticks give each run a new user name, so registration never meets an existing user.
        Dim name = "user" & DateTime.Now.Ticks
        Dim b As New Browser
        b.Get("Registeration.aspx")
        b.Post("TxtUserName=" & name, "TxtPassword=pw123", "TxtEmail=" & name & "@example.org", "BtnRegister=Register")

        Dim row = Db.Rows("SELECT Salt, Pass, Email FROM Users WHERE Username=@p0", "LoginRecords", name).Single().Split("|"c)
        ' The stored Pass must be the uppercase hex SHA-1 of the UTF-8 salt followed by the
        ' password.
        Dim hash = Convert.ToHexString(SHA1.HashData(Encoding.UTF8.GetBytes(row(0) & "pw123")))
        Assert.Equal(hash, row(1))
        Assert.Equal(name & "@example.org", row(2))
        ' The salt must differ from another user's, compared with the first other row only.
        Assert.NotEqual(row(0), Db.Rows("SELECT Salt FROM Users WHERE Username<>@p0", "LoginRecords", name).FirstOrDefault())

        b.Get("login.aspx")
        b.Post("TxtUserName=" & name, "TxtPassword=pw123", "BtnLogon=Log in")
        ' A successful login redirects exactly once, straight to EvtaTro.aspx, and sets the forms
        ' authentication cookie.
        Assert.Equal({"/EvtaTro/EvtaTro.aspx"}, b.Redirects)
        Assert.NotEqual("", b.Cookie(".MONOAUTH"))
    End Sub

    <Theory>
    <InlineData("tester", "wrong")>
    <InlineData("nobody-here", "secret")>
    Public Sub WrongPasswordOrUnknownUserStaysOnLogin(ByVal user As String, ByVal password As String)
        ' Ensures tester exists, so a wrong password and an unknown user must both give the same
        ' message.
        Browser.LoggedIn()
        Dim b As New Browser
        b.Get("login.aspx")
        b.Post("TxtUserName=" & user, "TxtPassword=" & password, "BtnLogon=Log in")
        Assert.Equal("/login.aspx", b.Url.AbsolutePath)
        Assert.Equal("Invalid User name and/or password!!", b.Text("lblCheck"))
        ' After a failed login the site must hold no handle open on LoginRecords.db.
        Assert.Equal(0, Db.OpenHandles("LoginRecords"))
    End Sub

    <Fact>
    Public Sub StaffPagesNeedALogin()
        Dim b As New Browser
        b.Get("EvtaTro/MainPage.aspx")
        Assert.Equal("/login.aspx", b.Url.AbsolutePath)
    End Sub

    <Theory>
    <InlineData("Test.aspx")>
    <InlineData("login.aspx")>
    Public Sub SignOutClearsTheLogin(ByVal page As String)
        Dim b = Browser.LoggedIn()
        b.Get("EvtaTro/MainPage.aspx")
        Assert.Equal("/EvtaTro/MainPage.aspx", b.Url.AbsolutePath)
        ' Visiting either page signs out, so MainPage then redirects to the login page.
        b.Get(page)
        b.Get("EvtaTro/MainPage.aspx")
        Assert.Equal("/login.aspx", b.Url.AbsolutePath)
    End Sub
End Class
