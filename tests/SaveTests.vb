''' <summary>
''' Drives the save button of the rate editing page over HTTP, then checks the database directly.
''' Each test reseeds the data, signs in, picks item XIT1 and fills a reason. It then edits fields
''' of the first repeater row (batch XB1), posts a button and queries OUTLET_STOCK and
''' RATE_EDIT_LOG. The cases cover a saved edit with its log rows, each validation warning, saving
''' without editing rights, MRPCheck=N, a failing save that keeps no change, and the clear button.
''' </summary>
Public Class SaveTests

    ''' <summary>
    ''' Form-name prefix of the first repeater row. It holds XB1 because that batch expires first;
    ''' ctl02 is the second row.
    ''' </summary>
    Private Const Row1 As String = "rptRateEditing$ctl01$"

    Public Sub New()
        Site.Seed()
    End Sub

    Private Shared Function ItemChosen(Optional ByVal query As String = "") As Site
        Dim page As Site = Site.ItemChosen("XU", query)
        page.Fields("txtReason") = "Supplier revision"
        Return page
    End Function

    ''' <summary>
    ''' column is spliced into the SQL, so it may be an expression joining several columns.
    ''' </summary>
    Private Shared Function Stock(ByVal column As String) As Object
        Return Site.Query("SELECT " & column & " FROM OUTLET_STOCK WHERE IT_CODE = 'XIT1' AND ITC_BATCHNO = 'XB1'")
    End Function

    ''' <summary>
    ''' count(*) comes back from PostgreSQL as a 64-bit integer.
    ''' </summary>
    Private Shared Function LogCount() As Long
        Return CLng(Site.Query("SELECT count(*) FROM RATE_EDIT_LOG WHERE IT_CODE = 'XIT1'"))
    End Function

    <Fact>
    Public Sub SaveWritesTheStockRowAndLogsPreviousAndCurrentValues()
        Dim page As Site = ItemChosen()
        page.Fields(Row1 & "txtMrp") = "13.5"
        page.Fields(Row1 & "txtTax") = "XTAX 12%"
        page.Fields(Row1 & "hdnTax") = "XT12"
        page.Fields(Row1 & "txtExpDate") = "15/03/2028"
        page.PostBack("btSave")
        Assert.Contains("ShowError('Info','Data Saved Successfully')", page.Html)
        Assert.Equal(13.5D, CDec(Stock("ITN_MRP")))
        Assert.Equal("XT12", Stock("TX_CODE"))
        Assert.Equal(New DateTime(2028, 3, 15), Stock("ITD_EXPDATE"))
        ' After saving, the list is redrawn by expiry. XB1 now expires in 2028, after XB2, so it
        ' moves to the second row. Its price shows with XHO's 3 decimals.
        Assert.Equal("13.500", page.Fields("rptRateEditing$ctl02$txtMrp"))  '---redrawn, XB1 now last by expiry
        ' Both batches are posted, so each gets a log row, even XB2, which was not changed.
        Assert.Equal(2L, LogCount())
        ' The previous and current texts differ only in expiry, selling price and tax. The new
        ' price stays as typed ("13.5"), while old values carry three decimals.
        Assert.Equal("( XB1 : 31/01/2027 : 10.000 : P : 12.000 : B : 15.000 : XT5 )|( XB1 : 15/03/2028 : 10.000 : P : 13.5 : B : 15.000 : XT12 )|Supplier revision|XU|XOUT", _
                     Site.Query("SELECT PREV_VALUE || '|' || CURR_VALUE || '|' || REASON || '|' || USER_CODE || '|' || OUTLET_CODE FROM RATE_EDIT_LOG " & _
                                "WHERE IT_CODE = 'XIT1' AND PREV_VALUE LIKE '( XB1 %'"))
    End Sub

    <Theory>
    <InlineData("txtExpDate", "", "", "Please enter Expiry date of batch No-XB1 ")>
    <InlineData("txtExpDate", "2027-01-31", "", "Error in Expiry Date")>
    <InlineData("txtMrp", "9", "", "Selling price(Batch No-XB1) should be greater than Purchase rate")>
    <InlineData("txtOriginalMrp", "9", "", " MRP(Batch No-XB1) should be greater than Purchase rate")>
    <InlineData("txtMrp", "0", "?MRPCheck=N", "Selling price(Batch No-XB1) Must be greater than Zero")>
    <InlineData("txtTax", "", "", "Tax (Batch No-XB1) Cannot be Empty")>
    <InlineData("/txtReason", "", "", "Enter Reason")>
    <InlineData("/hidItemCode", "", "", "Select a valid item")>
    Public Sub SaveChecksTheRowsFirst(ByVal field As String, ByVal value As String, ByVal query As String, ByVal message As String)
        Dim page As Site = ItemChosen(query)
        ' A leading slash marks a page-level field. Any other name gets the first row's prefix.
        page.Fields(If(field.StartsWith("/"), field.Substring(1), Row1 & field)) = value
        ' Posted as an UpdatePanel partial postback, so the warning script arrives in the delta
        ' response.
        page.PostBack("btSave", inPanel:=True)
        Assert.Contains("ShowError('Warning','" & message & "')", page.Html)
        ' No log row shows the check stopped the save before anything was written.
        Assert.Equal(0L, LogCount())
    End Sub

    <Fact>
    Public Sub WarningsCarryTheBatchNumberAsScriptText()
        Site.Query("UPDATE OUTLET_STOCK SET ITC_BATCHNO = 'X''B1' WHERE ITC_BATCHNO = 'XB1'")
        Dim page As Site = ItemChosen()
        page.Fields(Row1 & "txtExpDate") = ""
        page.PostBack("btSave", inPanel:=True)
        Assert.Contains("ShowError('Warning','Please enter Expiry date of batch No-X\u0027B1 ')", page.Html)
    End Sub

    <Fact>
    Public Sub WithoutEditingRightsOnlyTheExpiryDateIsSaved()
        ' XNR has no rights, so the row's price, tax and MRP inputs render disabled. Values set
        ' for them in Fields are still posted, and the save must ignore them.
        Dim page As Site = Site.ItemChosen("XNR")
        page.Fields("txtReason") = "Relabelled"
        page.Fields(Row1 & "txtExpDate") = "15/03/2028"
        page.Fields(Row1 & "txtMrp") = "99"
        page.Fields(Row1 & "ddlMrpUnit") = "N"
        page.Fields(Row1 & "hdnTax") = "XT12"
        page.PostBack("btSave")
        Assert.Contains("Data Saved Successfully", page.Html)
        Assert.Equal(New DateTime(2028, 3, 15), Stock("ITD_EXPDATE"))
        ' Only the expiry changed. Price 12, price type B and tax XT5 stay as seeded.
        Assert.Equal("12.0000 B XT5", Stock("ITN_MRP || ' ' || ITC_MRPTYPE || ' ' || TX_CODE"))
    End Sub

    <Fact>
    Public Sub SellingPriceBelowRateIsSavedWithMRPCheckN()
        ' With MRPCheck=N, a selling price of 9 below the purchase rate of 10 passes the check and
        ' is saved.
        Dim page As Site = ItemChosen("?MRPCheck=N")
        page.Fields(Row1 & "txtMrp") = "9"
        page.PostBack("btSave")
        Assert.Contains("Data Saved Successfully", page.Html)
        Assert.Equal(9D, CDec(Stock("ITN_MRP")))
    End Sub

    <Fact>
    Public Sub FailedSaveShowsAnErrorAndChangesNoRow()
        Dim page As Site = ItemChosen()
        page.Fields(Row1 & "txtMrp") = "14"
        ' NOTAX makes the second row's update fail. The first row's change to 14 is rolled back
        ' with it, so MRP stays 12 and no log row remains.
        page.Fields("rptRateEditing$ctl02$hdnTax") = "NOTAX"
        page.PostBack("btSave")
        Assert.Contains("ShowError('Warning','There is an Error')", page.Html)
        Assert.Equal(12D, CDec(Stock("ITN_MRP")))
        Assert.Equal(0L, LogCount())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheForm()
        Dim page As Site = ItemChosen()
        page.PostBack("btClear")
        Assert.Equal("", page.Fields("txtItemDesc"))
        Assert.Equal("", page.Fields("hidItemCode"))
        Assert.Equal("", page.Fields("txtReason"))
        Assert.Equal("", page.Text("lblCategory"))
        Assert.DoesNotContain("lblBatchNo", page.Html)
    End Sub

End Class
