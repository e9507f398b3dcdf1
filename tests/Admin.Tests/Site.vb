''' <summary>
''' One visitor of the site that serve.sh runs (SITE_URL): keeps its session cookie and the last
''' page, and posts that page's form back with the page's own hidden fields.
''' </summary>
Public Class Site
    Private ReadOnly _client As New HttpClient() With {.BaseAddress = New Uri(If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/"))}
    Public Page As String
    Public Url As String

    Public Function [Get](ByVal path As String) As String
        Return Send(_client.GetAsync(path))
    End Function

    Public Function PostBack(ByVal ParamArray fields() As String) As String
        Dim _form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Page, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            _form(m.Groups(1).Value) = m.Groups(2).Value
        Next
        For i As Integer = 0 To fields.Length - 1 Step 2
            _form(fields(i)) = fields(i + 1)
        Next
        Return Send(_client.PostAsync(Url, New FormUrlEncodedContent(_form)))
    End Function

    Private Function Send(ByVal request As Task(Of HttpResponseMessage)) As String
        Dim _response As HttpResponseMessage = request.Result
        Url = _response.RequestMessage.RequestUri.PathAndQuery
        Page = _response.Content.ReadAsStringAsync().Result
        Return Page
    End Function

    Public Shared Function SignIn(ByVal userName As String, ByVal password As String) As Site
        Dim s As New Site()
        s.Get("Default.aspx")
        s.PostBack("txtUserName", userName, "txtPassword", password, "btnSignIn", "Sign in")
        Return s
    End Function
End Class
