' Starts the site as the README does and adds the tests' member.
Public Class Site
    Implements IDisposable

    Public Const Member = "tester"
    ''' <summary>
    ''' Root is four folder levels above the test binaries' folder, and both the start script and
    ''' src/App_Data/aspnetdb.sqlite are found from it, so changing how deep the build output sits
    ''' breaks both.
    ''' </summary>
    Private Shared ReadOnly Root As String = AppContext.BaseDirectory & "../../../../"
    ''' <summary>
    ''' The server starts when the fixture is built, before New begins waiting for it; Dispose uses
    ''' Kill(True) to end the whole process tree, including anything bash started.
    ''' </summary>
    Private ReadOnly server As Process = Process.Start("bash", Root & "start")

    Public Sub New()
        ' Polls about once a second for up to 240 tries; refused connections and non-success
        ' statuses reach here wrapped in AggregateException by .Result and are retried, and if the
        ' site never answers the loop just ends and the tests fail later.
        For i = 1 To 240
            Try
                Call New Browser().GetPage("default.aspx")
                Exit For
            Catch ex As AggregateException
                Threading.Thread.Sleep(1000)
            End Try
        Next
        ' INSERT OR REPLACE lets reruns against the same database succeed when the member already
        ' exists; @u is bound to Member by Sql, and this password is the one the sign-in tests
        ' use.
        Sql("INSERT OR REPLACE INTO Users (pId, Username, ApplicationName, Password, IsApproved, IsLockedOut) VALUES (@u, @u, '/', 'pass-word', 1, 0)")
    End Sub

    Public Shared Function Sql(ByVal text As String) As String
        ' sqlite3 runs the -cmd argument before the SQL text, so @u is set to Member for every
        ' statement, and the output is trimmed so that a single value compares as plain text, e.g.
        ' "1".
        Dim args = {"-cmd", ".parameter set @u " & Member, Root & "src/App_Data/aspnetdb.sqlite", text}
        Return Process.Start(New ProcessStartInfo("sqlite3", args) With {.RedirectStandardOutput = True}).StandardOutput.ReadToEnd().Trim()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill(True)
    End Sub

End Class

' Posts forms back as a browser does, without following redirects.
Public Class Browser
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/CydeTec/")}

    Public Function GetPage(ByVal page As String) As String
        Return client.GetStringAsync(page).Result
    End Function

    Public Function Post(ByVal page As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        ' Each Post first GETs the page and copies every hidden field whose name starts with two
        ' underscores, such as the view state, so the postback is accepted; the pattern expects
        ' name, id and value in that order.
        For Each hidden As Match In Regex.Matches(GetPage(page), "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            form(hidden.Groups(1).Value) = WebUtility.HtmlDecode(hidden.Groups(2).Value)
        Next
        ' fields holds name and value pairs, e.g. "__EVENTTARGET", "x"; they override scraped
        ' fields of the same name, and an odd count throws on the last index.
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        ' Returns the redirect target from the Location header, or Nothing when the response is
        ' not a redirect, as when the login page renders again.
        Return client.PostAsync(page, New FormUrlEncodedContent(form)).Result.Headers.Location?.OriginalString
    End Function

    Public Function Click(ByVal button As String) As String
        ' An image button's click is posted as its name with .x and .y coordinates, and ctl00$ is
        ' the master page's prefix, so "btnFAQ" posts ctl00$btnFAQ.x=1 and ctl00$btnFAQ.y=1.
        Return Post("default.aspx", "ctl00$" & button & ".x", "1", "ctl00$" & button & ".y", "1")
    End Function

    Public Function SignIn(ByVal user As String, ByVal password As String) As String
        Const login = "ctl00$ContentPlaceHolder1$Login1$"
        Return Post("Login.aspx", login & "UserName", user, login & "Password", password, login & "LoginButton", "Log In")
    End Function

End Class

Public Class SiteTests
    Implements IClassFixture(Of Site)

    <Fact>
    Public Sub LandingPageRendersLayoutWithThisYearInFooter()
        Dim page = New Browser().GetPage("default.aspx")
        ' The year is taken from the test machine's clock, and the find-dealer button's posted
        ' name shows the master layout rendered.
        Assert.Contains("&copy; " & Now.Year & " Northwind Tires, LLC", page)
        Assert.Contains("ctl00$btnFindDealer", page)
    End Sub

    <Theory>
    <InlineData("btnFAQ", "/CydeTec/FAQ.aspx")>
    <InlineData("btnContactUs", "/CydeTec/ContactUs.aspx")>
    <InlineData("btnActivateCard", "https://www.consumercardaccess.com/tirereward")>
    <InlineData("btnMyRewardCenter", "/CydeTec/Login.aspx")>
    <InlineData("btnSubmitReward", "/CydeTec/login.aspx")>
    <InlineData("btnLogo", "/CydeTec/default.aspx")>
    Public Sub VisitorIsRedirectedWhereTheButtonSays(ByVal button As String, ByVal location As String)
        ' Assert.Equal compares exactly, so the case of each path must match what the site sends,
        ' such as Login.aspx versus login.aspx.
        Assert.Equal(location, New Browser().Click(button))
    End Sub

    <Theory>
    <InlineData(Site.Member, "wrong-password")>
    <InlineData("", "pass-word")>
    Public Sub FailedSignInStaysOnLoginPage(ByVal user As String, ByVal password As String)
        Dim browser As New Browser()
        ' Nothing means no redirect, so sign-in failed; the reward-center click then still leads
        ' to the login page, showing no session was created.
        Assert.Null(browser.SignIn(user, password))
        Assert.Equal("/CydeTec/Login.aspx", browser.Click("btnMyRewardCenter"))
    End Sub

    <Theory>
    <InlineData("btnMyRewardCenter", "/CydeTec/User/Dashboard.aspx")>
    <InlineData("btnSubmitReward", "/CydeTec/Step1.aspx")>
    <InlineData("btnLogo", "/CydeTec/user/dashboard.aspx")>
    Public Sub MemberHasProfileClearedThenIsRedirected(ByVal button As String, ByVal location As String)
        Dim browser As New Browser()
        Assert.Equal("/CydeTec/default.aspx", browser.SignIn(Site.Member, "pass-word"))
        ' The step is set to 3 after sign-in, so reading 1 afterwards shows the button click reset
        ' the stored value before redirecting.
        Site.Sql("INSERT OR REPLACE INTO Profiles VALUES (@u, '/', 'CurrentStep', '3')")
        Assert.Equal(location, browser.Click(button))
        Assert.Equal("1", Site.Sql("SELECT Value FROM Profiles WHERE Username = @u AND Name = 'CurrentStep'"))
    End Sub

    <Fact>
    Public Sub LoginStatusSignsInAndOut()
        Dim browser As New Browser()
        ' The login status link's postback target is ctl02 when signed out and ctl00 when signed
        ' in; StartsWith allows a query string after the login page path.
        Dim loginStatus = "ctl00$LoginStatus1$ctl0"
        Assert.StartsWith("/CydeTec/Login.aspx", browser.Post("default.aspx", "__EVENTTARGET", loginStatus & "2"))
        Assert.Equal("/CydeTec/default.aspx", browser.SignIn(Site.Member, "pass-word"))
        ' The redirect is not checked here; the click that follows goes to the login page only if
        ' this postback signed the member out.
        browser.Post("default.aspx", "__EVENTTARGET", loginStatus & "0")
        Assert.Equal("/CydeTec/Login.aspx", browser.Click("btnMyRewardCenter"))
    End Sub

End Class
