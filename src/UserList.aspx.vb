' Lists the users whose ClusterLinkserverID is 0 in an admin grid with per-row delete controls. A
' delete arrives as a postback carrying two hidden fields, formaction and hdnuserkey. Page_Load
' acts on it before reloading the list, then clears both fields. Admin rows get an admin icon and
' an inactive delete image. Every other row gets an icon chosen by gender and manager flag, plus a
' link calling deleteuser with its key.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web

Public Partial Class UserList
    Inherits System.Web.UI.Page

#Region "Page Events"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Master.SelectedMenu = AdminMaster.Menus.Users

        ' Deleting before LoadUsers lets the rebuilt grid already omit the removed user.
        If (formaction.Value = "deleteuser") Then
            DeleteUser()
        End If

        LoadUsers()

        ' Clearing both fields keeps a later, unrelated postback from repeating the delete.
        formaction.Value = ""
        hdnuserkey.Value = ""

    End Sub

#End Region

#Region "Methods"

    Private Sub LoadUsers()

        dgrUsers.DataSource = (From u In OM.LSPro.GetAllUsers(Master.AccessToken()) Where u.ClusterLinkserverID = 0).ToArray()
        dgrUsers.DataBind()

    End Sub

    Private Sub DeleteUser()
        OM.LSPro.DeleteUser(Master.AccessToken(), hdnuserkey.Value)
    End Sub

    Private Sub dgrUsers_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs) Handles dgrUsers.ItemDataBound

        If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then

            Dim u As OM.User = CType(e.Item.DataItem, OM.User)
            Dim litDisplayName As Literal = CType(e.Item.FindControl("litDisplayName"), Literal)
            Dim litDelete As Literal = CType(e.Item.FindControl("litDelete"), Literal)
            ' The inactive image stays for admin rows. Only non-admins are swapped to a clickable
            ' link.
            Dim _delete As String = "<img src='images/delete_d.png' border='0' title='Delete User' />"

            Dim _img As String = String.Empty
            If (Not OM.LSPro.IsAdminUser(Master.AccessToken(), u.UserKey)) Then
                _delete = String.Format("<a href='javascript:deleteuser(""{0}"")'><img src='images/delete.png' border='0' title='Delete User' /></a>", u.UserKey)
                _img = GetUserImg(u.Gender, u.IsManager)
            Else
                _img = "<img src='images/admin.png' />"
            End If

            ' Only the display name is HTML-encoded, because the icon is markup built here.
            litDisplayName.Text = String.Format("{0}&nbsp;{1}", _img, HttpUtility.HtmlEncode(u.DisplayName))
            litDelete.Text = _delete

        End If

    End Sub

    ''' <summary>
    ''' A female manager gives "female_manager.gif" and a male non-manager gives "male.gif". Any
    ''' gender other than Male takes the female image.
    ''' </summary>
    Private Function GetUserImg(ByVal gender As OM.Gender, ByVal ismanager As Boolean)
        Dim _html As String = "<img src='images/{0}' />"
        Dim _type As String = String.Empty

        If (ismanager) Then
            _type = "_manager"
        End If

        If (gender = OM.Gender.Male) Then
            _html = String.Format(_html, String.Format("male{0}.gif", _type))
        Else
            _html = String.Format(_html, String.Format("female{0}.gif", _type))
        End If

        Return _html
    End Function

#End Region

End Class
