Public Class AdminMaster
    Inherits System.Web.UI.MasterPage

    Public Enum Menus
        Users
    End Enum

    ''' <summary>
    ''' The menu entry that the content page marks as selected.
    ''' </summary>
    Public Property SelectedMenu As Menus

    Public Function AccessToken() As String
        Return HttpContext.Current.Session("AccessToken")
    End Function

End Class
