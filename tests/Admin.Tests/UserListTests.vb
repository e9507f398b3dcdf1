''' <summary>
''' Checks the user list that the admin lands on after sign-in: the selected menu link, which users
''' appear with which icons, and that a delete postback removes a user for later requests too.
''' </summary>
Public Class UserListTests

    <Fact>
    Public Sub ListsLinkServerZeroUsersWithTheirIcons()
        Dim _page As String = Site.SignIn("admin", "admin123").Page
        Assert.Contains("<a href=""UserList.aspx"" class=""selected"">Users</a>", _page)
        Assert.DoesNotContain("Rita Remote", _page)
        Assert.Contains("<img src='images/admin.png' />&nbsp;Alice Admin</td><td><img src='images/delete_d.png'", _page)
        Assert.Contains("<img src='images/male_manager.gif' />&nbsp;Mark Manager</td><td><a href='javascript:deleteuser(""Mk+2/Yw"")'>", _page)
        ' The display name must come out HTML-encoded.
        Assert.Contains("<img src='images/female.gif' />&nbsp;Uma &amp; &lt;Ursula&gt;</td>", _page)
        Assert.Contains("<img src='images/male.gif' />&nbsp;Nick New</td>", _page)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheUser()
        Dim s As Site = Site.SignIn("admin", "admin123")
        Assert.Contains("Dave Temp", s.Page)
        ' These field names carry the ctl00$cphMain$ prefix from the master page, so renaming the
        ' content placeholder breaks this post.
        Assert.DoesNotContain("Dave Temp", s.PostBack("ctl00$cphMain$formaction", "deleteuser", "ctl00$cphMain$hdnuserkey", "Dt+5/Vt"))
        Assert.DoesNotContain("Dave Temp", s.Get("UserList.aspx"))
    End Sub

End Class
