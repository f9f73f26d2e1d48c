''' <summary>Drives the site served at 127.0.0.1:8080 through nginx and Mono, as a browser does.</summary>
Public Class SiteTests
    ''' <summary>
    ''' Prefix of the posted field names inside CreateUserWizard1; SignUp joins the ctl03 and
    ''' CustomNavigationTemplateContainerID0 paths onto it.
    ''' </summary>
    Const Wizard = "ctl00$ContentPlaceHolder1$CreateUserWizard1$"
    Const Login1 = "ctl00$ContentPlaceHolder1$Login1$"
    ''' <summary>
    ''' One password serves every account the tests create, so LogIn can reuse what SignUp set.
    ''' </summary>
    Const Password = "Secret!1"

    <Fact>
    Public Sub PageAnswersThroughNginxAndMono()
        ' Browser follows no redirect, so OK here means Default.aspx answered itself.
        Dim response = New Browser().Get("Default.aspx")
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        ' The Server header names nginx, while X-AspNet-Version is added by ASP.NET, so together
        ' they show the request passed through both.
        Assert.Contains("nginx", response.Headers.Server.ToString())
        Assert.True(response.Headers.Contains("X-AspNet-Version"))
    End Sub

    <Fact>
    Public Sub HomePageShowsItsThreeImages()
        Dim visitor As New Browser()
        ' The empty path asks for the site root, which must serve the same page as Default.aspx.
        For Each path In {"", "Default.aspx"}
            Assert.Equal(HttpStatusCode.OK, visitor.Get(path).StatusCode)
            Dim page = visitor.Html
            Assert.Contains("id=""ctl00_form1""", page)
            For i = 1 To 3
                ' Each src is read from the page and fetched relative to Site; if no img matches,
                ' the empty group fetches the root, whose type fails the image check.
                Dim image = visitor.Get(Regex.Match(page, $"<img id=""ctl00_ContentPlaceHolder1_Image{i}"" src=""([^""]+)""").Groups(1).Value)
                Assert.Equal(HttpStatusCode.OK, image.StatusCode)
                Assert.StartsWith("image/", image.Content.Headers.ContentType.MediaType)
            Next
        Next
    End Sub

    <Fact>
    Public Sub WebForm1OpensInTheMasterPageWithItsNavigation()
        Dim visitor As New Browser()
        Assert.Equal(HttpStatusCode.OK, visitor.Get("WebForm1.aspx").StatusCode)
        ' The lazy .*? with Singleline stops at the first closing div after the menu, across line
        ' breaks.
        Dim menu = Regex.Match(visitor.Html, "<div id=""ctl00_Menu1"">.*?</div>", RegexOptions.Singleline).Value
        ' Each link is compared as href, a space, then its text, in page order.
        Assert.Equal({"/Default.aspx Home", "/Login.aspx Login", "/WebForm1.aspx WebForm1"},
                     Regex.Matches(menu, "href=""([^""]+)"">([^<]+)</a>").Select(Function(m) m.Groups(1).Value & " " & m.Groups(2).Value))
        ' The trail Home > WebForm1 must appear exactly twice on the page.
        Assert.Equal(2, Regex.Matches(visitor.Html, "<a href=""/Default.aspx"">Home</a></span><span> &gt; </span><span>WebForm1</span>").Count)
        ' A fresh visitor has no auth cookie, so the status link reads Login.
        Assert.Equal("Login", LoginStatus(visitor).Groups(2).Value)
    End Sub

    <Fact>
    Public Sub CreatesAnAccountAndRefusesATakenName()
        ' A random name keeps runs from colliding with accounts made by earlier runs.
        Dim name = NewName(), visitor As New Browser(), other As New Browser()
        Assert.Contains("Your account has been successfully created.", SignUp(visitor, name, name & "@example.com"))
        Assert.True(visitor.LoggedIn)
        ' other keeps its own cookies, so the refused sign-up must leave it without an auth
        ' cookie.
        Assert.Contains("Please enter a different user name.", SignUp(other, name, "other." & name & "@example.com"))
        Assert.False(other.LoggedIn)
    End Sub

    <Fact>
    Public Sub LogsInWithTheRightPasswordOnly()
        Dim name = NewName(), visitor As New Browser()
        ' A throwaway Browser makes the account, so visitor stays logged out until LogIn.
        SignUp(New Browser(), name, name & "@example.com")
        LogIn(visitor, name, "Wrong!pass1")
        Assert.Contains("Your login attempt was not successful.", visitor.Html)
        Assert.False(visitor.LoggedIn)
        Dim response = LogIn(visitor, name, Password)
        ' Since no redirect is followed, the 302 and its Location can be checked directly.
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Default.aspx", response.Headers.Location.OriginalString)
        Assert.True(visitor.LoggedIn)
    End Sub

    <Fact>
    Public Sub ShowsTheLoginStateUntilLogout()
        Dim name = NewName(), visitor As New Browser()
        SignUp(New Browser(), name, name & "@example.com")
        LogIn(visitor, name, Password)
        visitor.Get("Login.aspx")
        Assert.Contains("You are logged in.", visitor.Html)
        Assert.Contains($"<span id=""ctl00_LoginName1"">{name}</span>", visitor.Html)
        Dim status = LoginStatus(visitor)
        Assert.Equal("Logout", status.Groups(2).Value)
        ' Posting the link's control name as __EVENTTARGET does what its __doPostBack click does,
        ' with the hidden fields of the page just read.
        visitor.Post("Login.aspx", "__EVENTTARGET", status.Groups(1).Value)
        Assert.False(visitor.LoggedIn)
        visitor.Get("Login.aspx")
        Assert.Contains("You are not logged in.", visitor.Html)
        Assert.Equal("Login", LoginStatus(visitor).Groups(2).Value)
    End Sub

    Private Shared Function NewName() As String
        ' Twelve hex digits of a dashless GUID give a 16-character name.
        Return "user" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    ''' <summary>Fills in CreateUserWizard1 on Login.aspx and returns the page it answers with.</summary>
    Private Shared Function SignUp(visitor As Browser, name As String, email As String) As String
        ' The GET loads the page so Post can copy its hidden fields.
        visitor.Get("Login.aspx")
        ' Names and values alternate; the button's pair marks which button was pressed.
        visitor.Post("Login.aspx", Wizard & "ctl03$UserName", name, Wizard & "ctl03$Password", Password,
                     Wizard & "ctl03$ConfirmPassword", Password, Wizard & "ctl03$Email", email,
                     Wizard & "CustomNavigationTemplateContainerID0$StepNextButtonButton", "Create User")
        Return visitor.Html
    End Function

    Private Shared Function LogIn(visitor As Browser, name As String, pass As String) As HttpResponseMessage
        visitor.Get("Login.aspx")
        ' The response is returned so callers can check the redirect; a refusal's message stays in
        ' visitor.Html.
        Return visitor.Post("Login.aspx", Login1 & "UserName", name, Login1 & "Password", pass, Login1 & "LoginButton", "Log In")
    End Function

    ''' <summary>LoginStatus2's link: the event target it posts back, then its text.</summary>
    Private Shared Function LoginStatus(visitor As Browser) As Match
        ' &#39; is the encoded quote around the postback arguments; group 1 is the event target,
        ' group 2 the link text.
        Return Regex.Match(visitor.Html, "__doPostBack\(&#39;(ctl00\$LoginStatus2\$\w+)&#39;,&#39;&#39;\)"">(\w+)</a>")
    End Function
End Class
