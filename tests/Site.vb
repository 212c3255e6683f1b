Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'---A user's browser on the page as the start command serves it, and the test data in PostgreSQL
Public Class Site

    Public Shared ReadOnly BaseUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    Public Const PagePath As String = "/Indent/OutletRateEditing.aspx"

    Private ReadOnly _client As HttpClient
    Private _action As String
    Public Html As String
    Public Response As HttpResponseMessage
    Public Fields As New Dictionary(Of String, String)

    Public Sub New()
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
        _client.BaseAddress = New Uri(BaseUrl)
    End Sub

    '---Signs in through the stand-in, then opens the page (with its query, if any)
    Public Shared Function SignIn(ByVal userCode As String, ByVal hoCode As String, Optional ByVal query As String = "") As Site
        Dim browser As New Site
        browser.Open("/SignIn.ashx?UserCode=" & userCode & "&UserName=Tester&HoCode=" & hoCode & _
                     "&IndentOutletCode=XOUT&IndentOutletName=Test+Store&PHCode=XPH&PHOUTLET=Test+Pharmacy")
        Assert.Equal(HttpStatusCode.Found, browser.Response.StatusCode)
        browser.Open(PagePath & query)
        Return browser
    End Function

    '---Signed in, the user picks item XIT1 from the search list (its server click)
    Public Shared Function ItemChosen(ByVal userCode As String, Optional ByVal query As String = "") As Site
        Dim page As Site = SignIn(userCode, "XHO", query)
        page.Fields("txtItemDesc") = "Zyloric Tablet"
        page.Fields("hidItemCode") = "XIT1"
        page.PostBack("btnItemDetails")
        Return page
    End Function

    Public Sub Open(ByVal path As String)
        Response = _client.GetAsync(path).Result
        Load()
    End Sub

    '---Posts the form back as the browser does: a click on a submit button, or a __doPostBack of the target
    Public Sub PostBack(ByVal target As String, Optional ByVal inPanel As Boolean = False)
        Dim form As New Dictionary(Of String, String)(Fields)
        If target.StartsWith("bt") AndAlso Not target.StartsWith("btn") Then form(target) = "x" Else form("__EVENTTARGET") = target
        Dim request As New HttpRequestMessage(HttpMethod.Post, "/Indent/" & _action)
        If inPanel Then
            form("ScriptManager1") = "UpdatePanel1|" & target
            request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        request.Content = New FormUrlEncodedContent(form)
        Response = _client.SendAsync(request).Result
        Load()
    End Sub

    '---The page method the search boxes call; returns the list's html
    Public Function LoadAjax(ByVal paramJson As String) As String
        Dim body As New StringContent("{""paramData"":" & paramJson & "}", Encoding.UTF8, "application/json")
        Dim json As String = _client.PostAsync(PagePath & "/LoadAjax", body).Result.Content.ReadAsStringAsync().Result
        Return Regex.Unescape(Regex.Match(json, "^\{""d"":""(.*)""\}$", RegexOptions.Singleline).Groups(1).Value)
    End Function

    '---The posted form fields of the page: enabled inputs, the textarea and the selects
    Private Sub Load()
        Html = Response.Content.ReadAsStringAsync().Result
        If Response.StatusCode <> HttpStatusCode.OK OrElse Html.StartsWith("1|#|") Then Return
        Fields.Clear()
        _action = HttpUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim type As String = Attr(tag.Value, "type")
            If type <> "submit" AndAlso type <> "button" AndAlso Attr(tag.Value, "disabled") Is Nothing Then Fields(Attr(tag.Value, "name")) = If(Attr(tag.Value, "value"), "")
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea\b[^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>")
            Fields(area.Groups(1).Value) = HttpUtility.HtmlDecode(area.Groups(2).Value)
        Next
        For Each sel As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Fields(Attr(sel.Groups(1).Value, "name")) = Regex.Match(sel.Groups(2).Value, "selected=""selected"" value=""([^""]*)""").Groups(1).Value
        Next
    End Sub

    Public Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    '---The rendered tag of the control whose id starts with the given id
    Public Function Tag(ByVal id As String) As String
        Return Regex.Match(Html, "<[a-z]+\b[^>]*\sid=""" & id & "[^>]*>").Value
    End Function

    '---The text of a label (span) by id
    Public Function Text(ByVal id As String) As String
        Return Regex.Match(Html, "<span id=""" & id & """[^>]*>([^<]*)</span>").Groups(1).Value
    End Function

    Public Shared Function Query(ByVal sql As String) As Object
        Using con As New NpgsqlConnection("Host=localhost;Port=5432;Database=stores;Username=stores;Password=stores")
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    '---Test data, laid anew before each test: head offices XHO (3 decimals, reason required) and XHN (2, not);
    '---XU may edit all, XNR has no rights; outlet XOUT, another outlet XOTH and the pharmacy outlet XPH
    Public Shared Sub Seed()
        Query("DELETE FROM RATE_EDIT_LOG WHERE IT_CODE LIKE 'X%';" & _
              "DELETE FROM OUTLET_STOCK WHERE IT_CODE LIKE 'X%'; DELETE FROM ITEM WHERE IT_CODE LIKE 'X%';" & _
              "DELETE FROM TAX WHERE TX_CODE LIKE 'X%'; DELETE FROM MED_GROUP WHERE MG_CODE LIKE 'X%';" & _
              "DELETE FROM MED_CATEGORY WHERE MC_CODE LIKE 'X%'; DELETE FROM USER_MENU WHERE HOC_CODE LIKE 'X%';" & _
              "DELETE FROM HO_PARAM WHERE HOC_CODE LIKE 'X%';" & _
              "INSERT INTO HO_PARAM VALUES ('XHO', 3, 'Y'), ('XHN', 2, 'N');" & _
              "INSERT INTO USER_MENU VALUES ('XHO', 'XU', 'IT', 'ALLOW_ALL_EDITING'), ('XHN', 'XU', 'IT', 'ALLOW_ALL_EDITING');" & _
              "INSERT INTO MED_CATEGORY VALUES ('XC1', 'Test Category'); INSERT INTO MED_GROUP VALUES ('XG1', 'Test Group');" & _
              "INSERT INTO TAX VALUES ('XT5', 'XTAX 5%'), ('XT12', 'XTAX 12%');" & _
              "INSERT INTO ITEM VALUES ('XIT1', 'Zyloric Tablet', 'ZYL1', 'XC1', 'XG1', 10), ('XIT2', 'Zyvox Other', 'ZYV', 'XC1', 'XG1', 0)," & _
              " ('XIT3', 'Zymase Empty', 'ZYM', 'XC1', 'XG1', 0), ('XIT4', 'Zypharm Syrup', 'ZYP', 'XC1', 'XG1', 0);" & _
              "INSERT INTO OUTLET_STOCK (OUTLET_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITC_BATCHNO, ITD_EXPDATE, ITN_QTY, ITN_LOOSE," & _
              " ITC_PURTYPE, ITC_MRPTYPE, ITN_PRATE, ITN_MRP, ITN_ORIGINALMRP, TX_CODE) VALUES" & _
              " ('XOUT', 'XIT1', 'XD1', 'GRN', 1, 'XB1', '2027-01-31', 5, 0, 'P', 'B', 10, 12, 15, 'XT5')," & _
              " ('XOUT', 'XIT1', 'XD2', 'GRN', 2, 'XB2', '2027-02-28', 0, 3, 'N', 'N', 10, 0, 0, 'XT5')," & _
              " ('XOTH', 'XIT2', 'XD3', 'GRN', 1, 'XB3', '2027-01-31', 5, 0, 'N', 'N', 10, 12, 15, 'XT5')," & _
              " ('XOUT', 'XIT3', 'XD4', 'GRN', 1, 'XB4', '2027-01-31', 0, 0, 'N', 'N', 10, 12, 15, 'XT5')," & _
              " ('XPH', 'XIT4', 'XD5', 'GRN', 1, 'XB5', '2027-01-31', 7, 0, 'N', 'N', 10, 12, 15, 'XT5');")
    End Sub

End Class
