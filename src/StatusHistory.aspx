<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="StatusHistory.aspx.vb" Inherits="Admin.StatusHistory" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Status History</title>
    <style>
        .grid_item { background-color: #ffffff; }
        .grid_alternate_item { background-color: #e4e4e4; }
    </style>
</head>
<body>
    <form id="frmStatusHistory" runat="server">
        <asp:DropDownList ID="ddlUser" runat="server" AutoPostBack="true" />
        <asp:DataGrid ID="dgrStatusHistory" runat="server" />
        <asp:Label ID="lblMessage" runat="server" />
    </form>
</body>
</html>
