''' <summary>
''' Checks the page's search lists and the item-choice postback against the seeded data. Item and
''' tax searches call the LoadAjax page method with JSON giving Type and sFilter, plus the target
''' box id in CtrlId for taxes. The tests look for the script calls each list entry carries.
''' Choosing an item posts btnItemDetails, and the tests read the labels and row fields it renders.
''' Further cases cover rights, missing stock or code, no session, and the pharmacy outlet picked by
''' Calfrom=PB.
''' </summary>
Public Class SearchTests

    Public Sub New()
        Site.Seed()
    End Sub

    Private Shared Function Items(ByVal filter As String) As String
        ' The filter goes into the JSON unescaped, so it must not hold quotes or backslashes.
        Return "{""Type"":""Items"",""sFilter"":""" & filter & """}"
    End Function

    <Fact>
    Public Sub ItemSearchListsTheOutletsItemsInStockByNameOrAlias()
        Dim page As Site = Site.SignIn("XU", "XHO")
        ' Upper-case "ZYLORIC" still matches the name. Each entry's call carries the name, code
        ' and alias of the item.
        Assert.Contains("SelectMedicine('Zyloric Tablet','XIT1','ZYL1')", page.LoadAjax(Items("ZYLORIC")))
        Assert.Contains("'XIT1'", page.LoadAjax(Items("zyl1")))
        Dim list As String = page.LoadAjax(Items("zy"))
        Assert.Contains("'XIT1'", list)
        Assert.DoesNotContain("'XIT2'", list)  '---stock at another outlet only
        Assert.DoesNotContain("'XIT3'", list)  '---no quantity left
    End Sub

    <Theory>
    <InlineData("{""Type"":""Items"",""sFilter"":""qqq""}")>
    <InlineData("{""Type"":""Tax"",""sFilter"":""qqq"",""CtrlId"":""x""}")>
    Public Sub SearchWithNoMatchSaysNoDataFound(ByVal paramJson As String)
        Assert.Contains("No Data Found", Site.SignIn("XU", "XHO").LoadAjax(paramJson))
    End Sub

    <Fact>
    Public Sub SearchWithoutSessionSaysSessionExpired()
        ' A fresh Site has no session cookie.
        Assert.Contains("Session Expired", New Site().LoadAjax(Items("zy")))
    End Sub

    <Fact>
    Public Sub ChoosingAnItemShowsCategoryGroupAndItsBatches()
        Dim page As Site = Site.ItemChosen("XU")
        Assert.Equal("Test Category", page.Text("lblCategory"))
        Assert.Equal("Test Group", page.Text("lblGroup"))
        Assert.Equal("ZYL1", page.Text("lblItemCode"))
        ' Label ids carry the row's prefix and a row index suffix, _0 then _1.
        Assert.Equal("XB1", page.Text("rptRateEditing_ctl01_lblBatchNo_0"))
        Assert.Equal("XB2", page.Text("rptRateEditing_ctl02_lblBatchNo_1"))
        ' The rate shows with XHO's 3 decimals: seeded 10 becomes "10.000".
        Assert.Equal("10.000", Site.Attr(page.Tag("rptRateEditing_ctl01_txtRate"), "value"))
        Assert.Equal("31/01/2027", page.Fields("rptRateEditing$ctl01$txtExpDate"))
        Assert.Equal("P", page.Fields("rptRateEditing$ctl01$ddlRateUnit"))
        Assert.Equal("B", page.Fields("rptRateEditing$ctl01$ddlMrpUnit"))
        Assert.Equal("12.000", page.Fields("rptRateEditing$ctl01$txtMrp"))
        Assert.Equal("XTAX 5%", page.Fields("rptRateEditing$ctl01$txtTax"))
        Assert.Equal("XT5", page.Fields("rptRateEditing$ctl01$hdnTax"))
        '---selling price 0: filled from the item's margin of 10%
        Assert.Equal(11D, CDec(page.Fields("rptRateEditing$ctl02$txtMrp")))
        ' XB2 is seeded with purchase type N.
        Assert.Equal("N", page.Fields("rptRateEditing$ctl02$ddlRateUnit"))
    End Sub

    <Fact>
    Public Sub WithoutEditingRightsTheRowsInputsAreDisabled()
        Dim page As Site = Site.ItemChosen("XNR")
        ' XNR has no USER_MENU row, so each price, tax and MRP input of the row renders disabled.
        Assert.Contains("disabled", page.Tag("rptRateEditing_ctl01_txtMrp"))
        Assert.Contains("disabled", page.Tag("rptRateEditing_ctl01_txtTax"))
        Assert.Contains("disabled", page.Tag("rptRateEditing_ctl01_txtOriginalMrp"))
    End Sub

    <Theory>
    <InlineData("XIT3", "No stock found for this item")>
    <InlineData("", "Select a valid brand")>
    Public Sub ChoosingAnItemWithoutStockOrCodeWarns(ByVal itemCode As String, ByVal message As String)
        Dim page As Site = Site.SignIn("XU", "XHO")
        ' The description is the same in both cases; only the hidden code decides the result. XIT3
        ' has no batch in stock, and an empty code warns before any lookup.
        page.Fields("txtItemDesc") = "Zymase Empty"
        page.Fields("hidItemCode") = itemCode
        page.PostBack("btnItemDetails", inPanel:=True)
        Assert.Contains("ShowError('Warning','" & message & "')", page.Html)
        Assert.DoesNotContain("lblBatchNo", page.Html)
    End Sub

    <Fact>
    Public Sub TaxSearchListsTaxesForTheRowsTaxBox()
        Dim list As String = Site.SignIn("XU", "XHO").LoadAjax("{""Type"":""Tax"",""sFilter"":""xtax 1"",""CtrlId"":""rptRateEditing_ctl01_txtTax_0""}")
        Assert.Contains("SelectTax('XTAX 12\u0025','XT12','rptRateEditing_ctl01_txtTax_0')", list)
        Assert.DoesNotContain("XT5", list)
    End Sub

    <Fact>
    Public Sub OpenedFromThePharmacyThePageWorksOnThePharmacyOutlet()
        ' With Calfrom=PB, the searches use the pharmacy outlet XPH from the session. Only XIT4
        ' has stock there, and XIT1, stocked at XOUT, is not found.
        Dim page As Site = Site.SignIn("XU", "XHO", "?Calfrom=PB")
        Assert.Contains("'XIT4'", page.LoadAjax(Items("zyp")))
        Assert.Contains("No Data Found", page.LoadAjax(Items("zyl")))
    End Sub

End Class
