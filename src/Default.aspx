<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Default.aspx.vb" Inherits="Admin._Default" %>
<!DOCTYPE html>
<html>
<head>
    <title>Sign in</title>
</head>
<body>
    <form id="frmLogin" runat="server">
        <div>User name: <asp:TextBox ID="txtUserName" runat="server" /></div>
        <div>Password: <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" /></div>
        <asp:Button ID="btnSignIn" runat="server" Text="Sign in" />
        <asp:Label ID="lblMessage" runat="server" />
    </form>
</body>
</html>
