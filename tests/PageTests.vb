Imports System.Net

Public Class PageTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from freshly seeded data.
    ''' </summary>
    Public Sub New()
        Site.Seed()
    End Sub

    ''' <summary>
    ''' XHO is seeded with 3 decimals and reason 'Y', XHN with 2 and 'N'. The page shows the reason
    ''' box and the hidden decimals to match.
    ''' </summary>
    <Theory>
    <InlineData("XHO", True, "3")>
    <InlineData("XHN", False, "2")>
    Public Sub SignedInThePageOpensWithTheHeadOfficeSettings(ByVal hoCode As String, ByVal reasonShown As Boolean, ByVal decimals As String)
        Dim page As Site = Site.SignIn("XU", hoCode)
        Assert.Equal(HttpStatusCode.OK, page.Response.StatusCode)
        Assert.Contains("id=""txtItemDesc""", page.Html)
        Assert.Equal(reasonShown, page.Html.Contains("id=""txtReason"""))
        Assert.Equal(decimals, page.Fields("hdnDecimalRound"))
    End Sub

    <Fact>
    Public Sub WithoutSessionThePageSendsTheBrowserToTheSignIn()
        Dim browser As New Site
        browser.Open(Site.PagePath)
        ' The client does not follow redirects, so the test checks the 302 response and its
        ' Location header directly.
        Assert.Equal(HttpStatusCode.Found, browser.Response.StatusCode)
        Assert.Equal("/SignIn.ashx", browser.Response.Headers.Location.OriginalString)
    End Sub

End Class
