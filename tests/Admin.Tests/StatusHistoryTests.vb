''' <summary>
''' Checks over HTTP who may open the status history page, how a user key in the query string or a
''' drop-down postback picks the listed user, and the message for an empty history.
''' </summary>
Public Class StatusHistoryTests

    <Fact>
    Public Sub OnlyAdminsAndManagersGetIn()
        ' An anonymous visitor and a plain signed-in user both get nothing but the script that
        ' sends the top window back to the sign-in page.
        For Each s As Site In {New Site(), Site.SignIn("user", "user123")}
            Assert.Equal("<script>" & vbLf & "window.parent.document.location.href='Default.aspx';" & vbLf & "</script>", s.Get("StatusHistory.aspx?userkey=Ub+3/Xv").Trim())
        Next
        Assert.Contains("Online", Site.SignIn("manager", "manager123").Get("StatusHistory.aspx?userkey=Ub+3/Xv"))
    End Sub

    <Fact>
    Public Sub KeyInQueryListsHistoryShadedByDay()
        Dim _page As String = Site.SignIn("admin", "admin123").Get("StatusHistory.aspx?userkey=Ub+3/Xv")
        Assert.Contains("<option value="""">-- Select One --</option>", _page)
        Assert.Contains("<option selected=""selected"" value=""Ub+3/Xv"">", _page)
        Dim _rows = From m As Match In Regex.Matches(_page, "<tr class=""(\w+)"">\s*<td>[^<]*</td><td>(\w+)</td>") Select m.Groups(1).Value & " " & m.Groups(2).Value
        ' The first two rows share grid_alternate_item, so the class does not simply flip on every
        ' row.
        Assert.Equal({"grid_alternate_item Online", "grid_alternate_item Away", "grid_item Busy", "grid_alternate_item Online"}, _rows)
    End Sub

    <Fact>
    Public Sub UserWithoutHistoryGetsTheMessage()
        Assert.Contains("There is no history information to display.", Site.SignIn("admin", "admin123").Get("StatusHistory.aspx?userkey=Nd+4/Wu"))
    End Sub

    <Fact>
    Public Sub ChoosingAUserListsTheirHistory()
        Dim s As Site = Site.SignIn("admin", "admin123")
        Assert.DoesNotContain("Offline", s.Get("StatusHistory.aspx"))
        ' Posting __EVENTTARGET as ddlUser imitates the drop-down's own postback, which makes the
        ' page list the history of the chosen key.
        Assert.Contains("Offline", s.PostBack("__EVENTTARGET", "ddlUser", "ddlUser", "Mk+2/Yw"))
    End Sub

End Class
