''' <summary>
''' Drives the sign-in page through Site. Good credentials end on UserList.aspx, and a wrong or
''' empty password gets its own message back.
''' </summary>
Public Class DefaultTests

    <Fact>
    Public Sub GoodSignInReachesUserList()
        Dim s As Site = Site.SignIn("admin", "admin123")
        Assert.Equal("/UserList.aspx", s.Url)
        Assert.Contains("Alice Admin", s.Page)
    End Sub

    <Fact>
    Public Sub WrongOrEmptySignInIsRefusedAndSetsNoSession()
        Dim s As Site = Site.SignIn("admin", "wrong")
        Assert.Contains("The user name or password is wrong.", s.Page)
        Assert.Contains("Enter a user name and a password.", s.PostBack("txtUserName", "admin", "txtPassword", "", "btnSignIn", "Sign in"))
        ' The refused sign-ins above stored no token, so the status page answers only with its
        ' redirect script.
        Assert.Contains("location.href='Default.aspx'", s.Get("StatusHistory.aspx"))
    End Sub

End Class
