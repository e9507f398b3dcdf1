<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="UserList.aspx.vb" Inherits="Admin.UserList" MasterPageFile="~/AdminMaster.master" %>
<%@ MasterType VirtualPath="~/AdminMaster.master" %>
<asp:Content ContentPlaceHolderID="cphMain" runat="server">
    <script>
        function deleteuser(key) {
            document.getElementById('<%= formaction.ClientID %>').value = 'deleteuser';
            document.getElementById('<%= hdnuserkey.ClientID %>').value = key;
            document.forms[0].submit();
        }
    </script>
    <input type="hidden" id="formaction" runat="server" />
    <input type="hidden" id="hdnuserkey" runat="server" />
    <asp:DataGrid ID="dgrUsers" runat="server" AutoGenerateColumns="false">
        <Columns>
            <asp:TemplateColumn HeaderText="User"><ItemTemplate><asp:Literal ID="litDisplayName" runat="server" /></ItemTemplate></asp:TemplateColumn>
            <asp:TemplateColumn><ItemTemplate><asp:Literal ID="litDelete" runat="server" /></ItemTemplate></asp:TemplateColumn>
        </Columns>
    </asp:DataGrid>
</asp:Content>
