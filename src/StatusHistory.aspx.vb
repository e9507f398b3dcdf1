' Shows one chosen user's status history in a grid, for admin and manager sessions only. Every
' request first checks the session's access token and ends the response with a redirect script if
' the user is neither role. On the first request only, the user list is filled and preselected
' from the query string, then the history is bound. Later selections rebind through the list's
' change event. During binding, two fields carry the previous row's date and a toggle so that
' consecutive rows sharing a day get the same CSS class.
Imports System.Web
Imports System.Web.UI.WebControls

Public Class StatusHistory
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Starting value for the day comparison: a first row whose day of month is 1 matches it and
    ''' keeps the toggle off, while any other day flips it.
    ''' </summary>
    Private _prevDate As Date = New Date(1900, 1, 1)
    ''' <summary>
    ''' Defaults to False, and the page object is new on each request, so every bind starts with the
    ''' plain class.
    ''' </summary>
    Private _toggleStatus As Boolean

#Region "Page Events"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ValidateSession()

        ' Postbacks skip this because the list's change handler rebinds the grid itself.
        If (Not Page.IsPostBack) Then
            LoadUsers()
            LoadStatusHistory()
        End If

    End Sub

#End Region

#Region "Methods"

    Private Sub LoadUsers()
        Me.ddlUser.DataSource = OM.LSPro.GetAllUsers(Session("AccessToken"))
        Me.ddlUser.DataTextField = "DisplayName"
        Me.ddlUser.DataValueField = "UserKey"
        Me.ddlUser.DataBind()
        ' The placeholder's empty value is what LoadStatusHistory treats as no user chosen.
        Me.ddlUser.Items.Insert(0, New ListItem("-- Select One --", ""))

        ' Besides the '+' repair, any "\/" sequence in the key is reduced to "/".
        If (Not String.IsNullOrEmpty(Request("userkey"))) Then
            ' Query-string decoding turns '+' into a space, so spaces are turned back into '+'
            ' before matching a key. A key not found among the items leaves the placeholder selected.
            Me.ddlUser.SelectedIndex = Me.ddlUser.Items.IndexOf(Me.ddlUser.Items.FindByValue(Request("userkey").Replace(" ", "+").Replace("\/", "/")))
        End If

    End Sub

    Private Sub LoadStatusHistory()
        lblMessage.Text = ""

        ' The placeholder or an unmatched query-string key lands here, and nothing is bound.
        If (String.IsNullOrEmpty(Me.ddlUser.SelectedValue)) Then
            Exit Sub
        End If

        Me.dgrStatusHistory.DataSource = OM.LSPro.GetUserStatusHistory(Session("AccessToken"), Me.ddlUser.SelectedValue)
        Me.dgrStatusHistory.DataBind()

        If (Me.dgrStatusHistory.Items.Count = 0) Then
            lblMessage.Text = "There is no history information to display."
        End If

    End Sub

    Protected Sub dgrStatusHistory_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs) Handles dgrStatusHistory.ItemDataBound

        If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then

            Dim _date As Date = e.Item.DataItem.StatusDate

            ' Only the day of month is compared, so rows dated 5 March then 5 February stay in one
            ' group. Dates 5th, 5th, 6th give alternate, alternate, plain.
            If (_prevDate.Day <> _date.Day) Then
                If (Not String.IsNullOrEmpty(_prevDate)) Then
                    _toggleStatus = Not _toggleStatus
                End If
                _prevDate = _date
            End If

            e.Item.CssClass = "grid_item"
            If (_toggleStatus) Then
                e.Item.CssClass = "grid_alternate_item"
            End If

        End If

    End Sub

    Private Sub ddlUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlUser.SelectedIndexChanged
        LoadStatusHistory()
    End Sub

    Public Sub ValidateSession()
        ' Access requires a non-empty token that resolves to an admin, or failing that, to a
        ' manager.
        Dim _allow As Boolean = False

        If (Not String.IsNullOrEmpty(AccessToken)) Then
            _allow = OM.LSPro.IsAdminUser(AccessToken)

            If (Not _allow) Then
                _allow = OM.LSPro.IsManagerUser(AccessToken())
            End If
        End If

        If (Not _allow) Then
            Dim _script As New Text.StringBuilder
            _script.AppendLine("<script>")
            _script.AppendLine("window.parent.document.location.href='Default.aspx';")
            _script.AppendLine("</script>")

            ' The script sends the parent frame to Default.aspx. Response.End stops the request,
            ' so Page_Load never loads any data.
            HttpContext.Current.Response.Write(_script.ToString())
            HttpContext.Current.Response.End()
        End If

    End Sub

    Public Function AccessToken() As String
        Return HttpContext.Current.Session("AccessToken")
    End Function

#End Region

End Class
