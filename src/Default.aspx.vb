''' <summary>
''' Signs a visitor in: an empty field or a refused login puts a message on the page. A token from
''' OM.LSPro.Login is kept in the session, and the browser is sent to UserList.aspx.
''' </summary>
Public Class _Default
    Inherits System.Web.UI.Page

#Region "Page Events"

    Protected Sub btnSignIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSignIn.Click

        If (String.IsNullOrEmpty(txtUserName.Text) Or String.IsNullOrEmpty(txtPassword.Text)) Then
            lblMessage.Text = "Enter a user name and a password."
            Exit Sub
        End If

        Dim _token As String = OM.LSPro.Login(txtUserName.Text, txtPassword.Text)
        If (_token Is Nothing) Then
            lblMessage.Text = "The user name or password is wrong."
            Exit Sub
        End If

        ' AdminMaster.AccessToken reads this same session key, so both names must stay equal.
        Session("AccessToken") = _token
        Response.Redirect("UserList.aspx")

    End Sub

#End Region

End Class
