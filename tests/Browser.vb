''' <summary>A visitor of the running site: keeps its cookies, follows no redirect and posts a page's form back with its hidden fields.</summary>
Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8080/"
    Private ReadOnly Cookies As New CookieContainer()
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = Cookies, .AllowAutoRedirect = False})

    ''' <summary>The body of the last answer.</summary>
    Public Property Html As String

    Public Function [Get](path As String) As HttpResponseMessage
        Return Send(New HttpRequestMessage(HttpMethod.Get, Site & path))
    End Function

    ''' <summary>Posts the form of the last page read to path: its hidden fields, then the given name and value pairs.</summary>
    Public Function Post(path As String, ParamArray fields() As String) As HttpResponseMessage
        Dim form = Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]+"" value=""([^""]*)""").
            ToDictionary(Function(m) m.Groups(1).Value, Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Return Send(New HttpRequestMessage(HttpMethod.Post, Site & path) With {.Content = New FormUrlEncodedContent(form)})
    End Function

    ''' <summary>Whether the site has set this visitor's forms authentication cookie.</summary>
    Public ReadOnly Property LoggedIn As Boolean
        Get
            Return Cookies.GetCookies(New Uri(Site)).Any(Function(c) c.Name.EndsWith("AUTH"))
        End Get
    End Property

    Private Function Send(request As HttpRequestMessage) As HttpResponseMessage
        Dim response = Client.Send(request)
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function
End Class
