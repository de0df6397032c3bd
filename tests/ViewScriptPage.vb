Imports System.Net
Imports System.Net.Http
Imports Xunit

Public Class ViewScriptPage
    Implements IClassFixture(Of Site)

    Private Const Page As String = "/admin/powershellscripts/resets/viewscript.aspx"
    ''' <summary>
    ''' The header text for a script that is not built in; the tests append it to the header prefix
    ''' they expect.
    ''' </summary>
    Private Const EditLocation As String = "Changes to the script can only be made from the 'Password Reset Scripts' menu"

    ''' <summary>
    ''' Taking the Site fixture makes xUnit start one host for the whole class before any test runs;
    ''' the instance itself is not needed.
    ''' </summary>
    Public Sub New(site As Site)
    End Sub

    Private Shared Function Browser() As HttpClient
        ' Redirects are not followed, so tests can check the 302 status and Location; each client
        ' has its own cookie jar, so its session cookie stays with it.
        Dim handler As New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()}
        Return New HttpClient(handler) With {.BaseAddress = New Uri(Site.Address)}
    End Function

    Private Shared Function SignedIn(user As String) As HttpClient
        Dim client = Browser()
        ' The sign-in page keeps the given UserID in the session without a password; only the
        ' session cookie matters, so the redirect is not followed.
        client.GetAsync("/login.aspx?UserID=" & user & "&ReturnUrl=/").Wait()
        Return client
    End Function

    <Fact>
    Public Sub ShowsTheScriptToAUserWithTheRole()
        Dim answer = SignedIn("alice").GetAsync(Page & "?ScriptID=1").Result
        Dim html = answer.Content.ReadAsStringAsync().Result
        Assert.Equal(HttpStatusCode.OK, answer.StatusCode)
        Assert.Contains("<span id=""HeaderLabel"">Below is the detail for the script you selected. " & EditLocation, html)
        ' The seeded script must come back HTML-encoded, with its quotes, angle brackets and
        ' ampersand turned into entities.
        Assert.Contains("<div id=""editor"">Write-Host &quot;&lt;b&gt;Reset&lt;/b&gt;&quot; &amp; done</div>", html)
        Assert.Contains("<style type=""text/css"">body { font-family: Verdana", html)
    End Sub

    ''' <summary>
    ''' The InBuilt check is case-sensitive: only 'True' gives the built-in note, and 'true' gets
    ''' the ordinary edit notice.
    ''' </summary>
    <Theory>
    <InlineData("True", "Note, you cannot edit any details for Built In scripts.")>
    <InlineData("true", EditLocation)>
    Public Sub OnlyTheExactStringTrueMarksABuiltInScript(inBuilt As String, header As String)
        Dim html = SignedIn("alice").GetStringAsync(Page & "?ScriptID=1&InBuilt=" & inBuilt).Result
        Assert.Contains("<span id=""HeaderLabel"">Below is the detail for the script you selected. " & header, html)
    End Sub

    <Fact>
    Public Sub RefusesAUserWhoHoldsOnlyAnotherRole()
        Dim answer = SignedIn("bob").GetAsync(Page & "?ScriptID=1").Result
        ' bob holds a role, but not the one the page needs, so he is redirected to the non-admin
        ' page, and the body must not carry the script text.
        Assert.Equal(HttpStatusCode.Found, answer.StatusCode)
        Assert.Equal("/error/nonsecurityadmin.aspx", answer.Headers.Location.OriginalString)
        Assert.DoesNotContain("Reset", answer.Content.ReadAsStringAsync().Result)
    End Sub

    <Theory>
    <InlineData("?ScriptID=99")>
    <InlineData("")>
    Public Sub SendsAScriptThatDoesNotExistToRecordNotFound(query As String)
        ' An unknown ID and a missing ScriptID both end at the record-not-found page.
        Dim answer = SignedIn("alice").GetAsync(Page & query).Result
        Assert.Equal(HttpStatusCode.Found, answer.StatusCode)
        Assert.Equal("/error/recordnotfound.aspx", answer.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub SendsAVisitorWithNoSessionToSignInAndBack()
        Dim client = Browser()
        Dim answer = client.GetAsync(Page & "?ScriptID=1").Result
        Assert.Equal(HttpStatusCode.Found, answer.StatusCode)
        ' The expected Location is lower-cased because HttpUtility.UrlEncode writes lower-case
        ' percent escapes and WebUtility.UrlEncode writes upper-case ones.
        Assert.Equal("/login.aspx?ReturnUrl=" & WebUtility.UrlEncode(Page).ToLower(), answer.Headers.Location.OriginalString)
        ' Following that Location with UserID added signs alice in and sends her back to Page,
        ' after which the same client's cookie lets the page load.
        answer = client.GetAsync(answer.Headers.Location.OriginalString & "&UserID=alice").Result
        Assert.Equal(Page, answer.Headers.Location.OriginalString)
        Assert.Equal(HttpStatusCode.OK, client.GetAsync(Page & "?ScriptID=1").Result.StatusCode)
    End Sub

    <Fact>
    Public Sub ServesTheScriptFilesThatTheHeadNames()
        For Each file In {"/App_JScript/jquery-3.4.1.min.js", "/App_JScript/ace.js", "/App_JScript/mode-powershell.js"}
            Assert.Equal(HttpStatusCode.OK, Browser().GetAsync(file).Result.StatusCode)
        Next
    End Sub
End Class
