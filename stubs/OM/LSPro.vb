' Stand-in for the OM library, whose server can't be had here. It signs users in and serves the
' users and their status history from users.xml beside this assembly, kept in memory while the
' site runs, so a deleted user stays deleted until the site restarts.

Public Enum Gender
    Male
    Female
End Enum

Public Class User
    Public Property UserKey As String
    Public Property DisplayName As String
    Public Property ClusterLinkserverID As Integer
    Public Property Gender As Gender
    Public Property IsManager As Boolean
    Friend IsAdmin As Boolean
    Friend Login As String
    Friend Password As String
    Friend History As List(Of UserStatus)
End Class

Public Class UserStatus
    Public Property StatusDate As Date
    Public Property Status As String
End Class

Public Class LSPro

    Private Shared ReadOnly _users As List(Of User) = LoadUsers()
    Private Shared ReadOnly _tokens As New Concurrent.ConcurrentDictionary(Of String, User)

    Private Shared Function LoadUsers() As List(Of User)
        Dim _file As String = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(LSPro).Assembly.CodeBase).LocalPath), "users.xml")

        Return (From x In XDocument.Load(_file).<users>.<user> Select New User With {
            .UserKey = x.@key, .DisplayName = x.@name, .Login = x.@login, .Password = x.@password,
            .Gender = [Enum].Parse(GetType(Gender), x.@gender), .ClusterLinkserverID = CInt(x.@linkserver),
            .IsManager = (x.@manager = "true"), .IsAdmin = (x.@admin = "true"),
            .History = (From s In x.<status> Select New UserStatus With {.StatusDate = CDate(s.@date), .Status = s.@text}).ToList()
        }).ToList()
    End Function

    Private Shared Function Issued(ByVal token As String) As Boolean
        Return token IsNot Nothing AndAlso _tokens.ContainsKey(token)
    End Function

    ''' <summary>
    ''' Throws for a token that Login never issued.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal token As String)
        If (Not Issued(token)) Then
            Throw New UnauthorizedAccessException("The access token is not valid.")
        End If
    End Sub

    Public Shared Function Login(ByVal userName As String, ByVal password As String) As String
        Dim u As User = _users.Find(Function(x) x.Login = userName AndAlso x.Password = password)
        If (u Is Nothing) Then
            Return Nothing
        End If

        Dim _token As String = Guid.NewGuid().ToString()
        _tokens(_token) = u
        Return _token
    End Function

    Public Shared Function GetAllUsers(ByVal token As String) As List(Of User)
        SignedIn(token)
        Return New List(Of User)(_users)
    End Function

    Public Shared Function GetUserStatusHistory(ByVal token As String, ByVal userKey As String) As List(Of UserStatus)
        SignedIn(token)
        Return _users.Find(Function(x) x.UserKey = userKey).History.OrderBy(Function(s) s.StatusDate).ToList()
    End Function

    Public Shared Function IsAdminUser(ByVal token As String) As Boolean
        Return Issued(token) AndAlso _tokens(token).IsAdmin
    End Function

    Public Shared Function IsAdminUser(ByVal token As String, ByVal userKey As String) As Boolean
        Return Issued(token) AndAlso _users.Exists(Function(x) x.UserKey = userKey AndAlso x.IsAdmin)
    End Function

    Public Shared Function IsManagerUser(ByVal token As String) As Boolean
        Return Issued(token) AndAlso _tokens(token).IsManager
    End Function

    Public Shared Sub DeleteUser(ByVal token As String, ByVal userKey As String)
        SignedIn(token)
        _users.RemoveAll(Function(x) x.UserKey = userKey)
    End Sub

End Class
