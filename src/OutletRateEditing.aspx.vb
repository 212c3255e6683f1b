Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Globalization
Imports System.Text
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Web.Services  '---Used for Ajax calling

Public Class OutletRateEditing
    Inherits System.Web.UI.Page

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents txtItemDesc As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidItemCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblItemCode As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCategory As Global.System.Web.UI.WebControls.Label
    Protected WithEvents hdnCategory As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblGroup As Global.System.Web.UI.WebControls.Label
    Protected WithEvents hdnGroupID As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rptRateEditing As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents btnItemDetails As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnDecimalRound As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnMarginValue As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnlogreasonparam As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtReason As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents divReason As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btClear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Private decimalCount As Decimal
    Dim _genFun As New GenFunction
    Private RightsCount As Boolean

    Dim _IndentBLL As New IndentBLL

    Private OpStock As Double = 0
    Private OpValue As Double = 0

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Runs on every request before the button handlers. RightsCount is worked out here each time
    ''' from the user's menu rights, so btSave_Click and the ItemDataBound handler always see the
    ''' current value.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _genFun.CheckSession()

            Dim _bll As New MenuBLL
            Dim _dt As DataTable = _bll.GetUserMenuData(CType(Session("HoCode"), String), CType(Session("UserCode"), String), _
                                                        CType(Session("UserName"), String), "IT", "S", "")
            If _dt.Select("CMENU_UNIQUEID='ALLOW_ALL_EDITING'").Length > 0 Then
                RightsCount = True
            Else
                RightsCount = False
            End If

            ' The first load reads the inventory decimal places and the reason-logging flag into
            ' hidden fields. These fields keep their values across postbacks through view state,
            ' so they are not reloaded on postback.
            If Not IsPostBack Then
                txtReason.Value = String.Empty
                Dim dtParamList As New DataTable
                dtParamList = _IndentBLL.GetParamForRateEditing
                If Not IsNothing(dtParamList) And dtParamList.Rows.Count > 0 Then
                    hdnDecimalRound.Value = dtParamList.Rows(0)("HON_INVENTORYDECIMAL")
                    hdnlogreasonparam.Value = dtParamList.Rows(0)("HOC_LOGREASON")
                    If dtParamList.Rows(0)("HOC_LOGREASON") = "Y" Then
                        divReason.Visible = True
                    Else
                        divReason.Visible = False
                    End If
                End If


                ' When Calfrom is "PB", the outlet stored under PHOUTLET and PHCode is copied into
                ' the session keys that the stock queries and the item search read.
                If Request("Calfrom") = "PB" Then
                    Session("IndentOutletName") = Session("PHOUTLET")
                    Session("IndentOutletCode") = Session("PHCode")
                End If
            Else
                ' On postback the client script DateFunction is queued again, because partial-page
                ' updates replace the rendered rows that the script works on.
                _genFun.RunScript(Me, "DateFunction();", False)
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Validates every repeater row, builds one OutletRateEditingDto per row and saves them all in
    ''' one call. Nothing is saved unless every row passes.
    ''' </summary>
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        Dim _DtReasonDtl As New DataTable
        Dim _blReason As New IndentBLL
        Dim _UpdatedValues As New List(Of OutletRateEditingDto)
        Dim dDate As New DateTime
        Try
            If txtItemDesc.Value.Length > 0 And hidItemCode.Value.Length > 0 Then

                Dim dtStock As DataTable = Nothing
                ' Without the editing right, the stored stock rows are loaded now. A composite key
                ' of document number, type and serial lets each repeater row find its own stock
                ' line with Rows.Find.
                If RightsCount = False Then
                    dtStock = _IndentBLL.GetItemStockDetailsByItemCodeForRateEditing(hidItemCode.Value.Trim, CType(Session("IndentOutletCode"), String))
                    dtStock.PrimaryKey = New DataColumn() {dtStock.Columns("ITC_DOCNO"), dtStock.Columns("ITC_DOCTYPE"), dtStock.Columns("ITC_SLNO")}
                End If

                With rptRateEditing
                    Dim rowIndex As Integer
                    For rowIndex = 0 To .Items.Count - 1
                        Dim rItem As RepeaterItem = .Items(rowIndex)
                        Dim RateVal As Decimal, MRPVal As Decimal, Expdate As String, PrevExpdate As String = ""
                        Dim PrevInDate As New DateTime

                        ' Empty MRP and rate boxes count as zero. Any other text is converted to
                        ' Decimal implicitly, so a non-numeric entry throws, lands in the Catch
                        ' below and shows the generic error.
                        If CType(rItem.FindControl("txtMrp"), HtmlInputText).Value.Trim.Length = 0 Then
                            MRPVal = 0
                        Else
                            MRPVal = CType(rItem.FindControl("txtMrp"), HtmlInputText).Value
                        End If

                        If CType(rItem.FindControl("txtRate"), HtmlInputText).Value.Trim.Length = 0 Then
                            RateVal = 0
                        Else
                            RateVal = CType(rItem.FindControl("txtRate"), HtmlInputText).Value
                        End If

                        Dim Originalmrp As Decimal
                        If CType(rItem.FindControl("txtOriginalMrp"), HtmlInputText).Value.Trim.Length = 0 Then
                            Originalmrp = 0
                        Else
                            Originalmrp = CType(rItem.FindControl("txtOriginalMrp"), HtmlInputText).Value
                        End If

                        If CType(rItem.FindControl("txtExpDate"), HtmlInputText).Value.Trim.Length <= 0 Then
                            ' The batch number goes through JavaScriptStringEncode because it is
                            ' placed inside a single-quoted string of the ShowError call.
                            _genFun.RunScript(Me, "ShowError('Warning','Please enter Expiry date of batch No-" & HttpUtility.JavaScriptStringEncode(CType(rItem.FindControl("lblBatchNo"), Label).Text) & " ')", False)
                            CType(rItem.FindControl("txtExpDate"), HtmlInputText).Focus()
                            Exit Sub
                        End If

                        ' dDate is declared once outside the loop. ConvertToDate refills it for
                        ' each row here, and the later steps read that value for the row's ExpDate
                        ' and for the current-value text.
                        Expdate = CType(rItem.FindControl("txtExpDate"), HtmlInputText).Value.Trim
                        If Expdate <> "" Then
                            If Not _genFun.ConvertToDate(Expdate, dDate, "dd/MM/yyyy") Then
                                _genFun.RunScript(Me, "ShowError('Warning','Error in Expiry Date')", False)
                                CType(rItem.FindControl("txtExpDate"), HtmlInputText).Focus()
                                Exit Sub
                            End If
                        End If

                        ' The expiry date stored before the edit comes from a hidden field. If
                        ' that field is empty, PrevInDate keeps its default value and the history
                        ' text shows 01/01/0001.
                        PrevExpdate = CType(rItem.FindControl("hdnExpDate"), HtmlInputHidden).Value.Trim
                        If PrevExpdate <> "" Then
                            If Not _genFun.ConvertToDate(PrevExpdate, PrevInDate, "dd/MM/yyyy") Then
                                _genFun.RunScript(Me, "ShowError('Warning','Error in Previous Expiry Date')", False)
                                Exit Sub
                            End If
                        End If

                        ' When the MRPCheck query value is missing, VB compares Nothing as an
                        ' empty string, so these checks still run. Only an explicit "N" skips
                        ' them. For example, a selling price of 10 with a rate of 12 is rejected.
                        ' The original MRP is compared only when it is above zero.
                        If Request("MRPCheck") <> "N" Then
                            If (Double.Parse(MRPVal) < Double.Parse(RateVal)) Then
                                _genFun.RunScript(Me, "ShowError('Warning','Selling price(Batch No-" & HttpUtility.JavaScriptStringEncode(CType(rItem.FindControl("lblBatchNo"), Label).Text) & ") should be greater than Purchase rate')", False)
                                CType(rItem.FindControl("txtMrp"), HtmlInputText).Focus()
                                Exit Sub
                            ElseIf (Double.Parse(Originalmrp) > 0 AndAlso (Double.Parse(Originalmrp) < Double.Parse(RateVal))) Then
                                _genFun.RunScript(Me, "ShowError('Warning',' MRP(Batch No-" & HttpUtility.JavaScriptStringEncode(CType(rItem.FindControl("lblBatchNo"), Label).Text) & ") should be greater than Purchase rate')", False)
                                CType(rItem.FindControl("txtOriginalMrp"), HtmlInputText).Focus()
                                Exit Sub
                            End If
                        End If

                        ' This check sits outside the MRPCheck condition, so a selling price of
                        ' zero or less is rejected on every call path.
                        If Double.Parse(MRPVal) <= 0 Then
                            _genFun.RunScript(Me, "ShowError('Warning','Selling price(Batch No-" & HttpUtility.JavaScriptStringEncode(CType(rItem.FindControl("lblBatchNo"), Label).Text) & ") Must be greater than Zero')", False)
                            CType(rItem.FindControl("txtMrp"), HtmlInputText).Focus()
                            Exit Sub
                        End If

                        ' Both the visible tax text and the hidden tax code must be present.
                        ' Typing a description without picking from the Tax list, which fills the
                        ' hidden code, fails this check.
                        If CType(rItem.FindControl("txtTax"), HtmlInputText).Value.Length = 0 Or _
                            CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value.Length = 0 Then
                            _genFun.RunScript(Me, "ShowError('Warning','Tax (Batch No-" & HttpUtility.JavaScriptStringEncode(CType(rItem.FindControl("lblBatchNo"), Label).Text) & ") Cannot be Empty')", False)
                            CType(rItem.FindControl("txtTax"), HtmlInputText).Focus()
                            Exit Sub
                        End If

                        ' The reason is required only when the HOC_LOGREASON parameter loaded in
                        ' Page_Load is "Y". It is tested inside the loop, so it is only reached
                        ' once a row exists.
                        If hdnlogreasonparam.Value = "Y" Then
                            If txtReason.Value.Trim.Length = 0 Then
                                _genFun.RunScript(Me, "ShowError('Warning','Enter Reason')", False)
                                txtReason.Focus()
                                Exit Sub
                            End If
                        End If

                        ' This override runs after validation. The checks above therefore test the
                        ' form values, but the values saved come from the freshly read stock row.
                        If RightsCount = False Then
                            '---Without the editing right only the expiry date is taken from the form: the rates, units and tax stay as stored
                            Dim StockRow As DataRow = dtStock.Rows.Find(New Object() {CType(rItem.FindControl("hdnDocno"), HtmlInputHidden).Value, _
                                CType(rItem.FindControl("hdnDocType"), HtmlInputHidden).Value, CType(rItem.FindControl("hdnItemSlno"), HtmlInputHidden).Value})
                            RateVal = StockRow("ITN_PRATE")
                            MRPVal = StockRow("ITN_MRP")
                            Originalmrp = StockRow("ITN_ORIGINALMRP")
                            CType(rItem.FindControl("ddlRateUnit"), DropDownList).SelectedValue = StockRow("ITC_PURTYPE")
                            CType(rItem.FindControl("ddlMrpUnit"), DropDownList).SelectedValue = StockRow("ITC_MRPTYPE")
                            CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value = StockRow("TX_CODE").ToString
                        End If

                        ' The text built here records the row as it was before the edit, taken
                        ' from hidden fields filled at bind time. It is stored as PrevValue next
                        ' to CurrValue for the change log, with apostrophes stripped.
                        Dim PrevString As String = ""
                        PrevString = " ( "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("lblBatchNo"), Label).Text), "", CType(rItem.FindControl("lblBatchNo"), Label).Text.Trim)
                        PrevString += " : "
                        PrevString += PrevInDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnRate"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnRate"), HtmlInputHidden).Value)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnPurType"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnPurType"), HtmlInputHidden).Value)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnMRP"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnMRP"), HtmlInputHidden).Value)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnMRPType"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnMRPType"), HtmlInputHidden).Value)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnOrgMRP"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnOrgMRP"), HtmlInputHidden).Value)
                        PrevString += " : "
                        PrevString += IIf(IsDBNull(CType(rItem.FindControl("hdnTaxCode"), HtmlInputHidden).Value), "", CType(rItem.FindControl("hdnTaxCode"), HtmlInputHidden).Value)
                        PrevString += " ) "
                        '( Batchno  :	  03/04/2015  :	5.00  :	B	: 6.00	:N	:           :   ) 

                        Dim Rates As New OutletRateEditingDto
                        Rates.ExpDate = dDate
                        Rates.PurType = CType(rItem.FindControl("ddlRateUnit"), DropDownList).SelectedValue
                        Rates.PurRate = Convert.ToDouble(RateVal)
                        Rates.MrpType = CType(rItem.FindControl("ddlMrpUnit"), DropDownList).SelectedValue
                        Rates.Mrp = Convert.ToDouble(MRPVal)
                        Rates.OriginalMrp = Convert.ToDouble(Originalmrp)

                        If CType(rItem.FindControl("txtTax"), HtmlInputText).Value.Length > 0 And _
                            CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value.Length > 0 Then
                            Rates.TaxCode = CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value
                        Else
                            Rates.TaxCode = ""
                        End If
                        Rates.ItemDocNo = CType(rItem.FindControl("hdnDocno"), HtmlInputHidden).Value
                        Rates.DocType = CType(rItem.FindControl("hdnDocType"), HtmlInputHidden).Value
                        Rates.SlNo = CType(rItem.FindControl("hdnItemSlno"), HtmlInputHidden).Value
                        Rates.PrevValue = PrevString.Replace("'", "").Trim

                        ' The current-value text mirrors the field order of PrevString, so the
                        ' before and after entries line up field by field in the log.
                        Dim CurrString As String = ""
                        CurrString = " ( "
                        CurrString += IIf(IsDBNull(CType(rItem.FindControl("lblBatchNo"), Label).Text), "", CType(rItem.FindControl("lblBatchNo"), Label).Text.Trim)
                        CurrString += " : "
                        CurrString += dDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        CurrString += " : " & RateVal
                        CurrString += " : " & CType(rItem.FindControl("ddlRateUnit"), DropDownList).SelectedValue
                        CurrString += " : " & MRPVal
                        CurrString += " : " & CType(rItem.FindControl("ddlMrpUnit"), DropDownList).SelectedValue
                        CurrString += " : " & Originalmrp

                        CurrString += " : "
                        If CType(rItem.FindControl("txtTax"), HtmlInputText).Value.Length > 0 And _
                            CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value.Length > 0 Then
                            CurrString += CType(rItem.FindControl("hdnTax"), HtmlInputHidden).Value
                        End If
                        CurrString += " ) "

                        Rates.CurrValue = CurrString.Replace("'", "").Trim
                        _UpdatedValues.Add(Rates)
                    Next
                End With

                ' The whole list goes to SaveRateEditing in one call, together with the item, the
                ' outlet taken from session, the description and reason with apostrophes removed,
                ' and the Calfrom value.
                Dim _saveResult = New Object
                Dim BLL As New IndentBLL

                _saveResult = BLL.SaveRateEditing(_UpdatedValues, hidItemCode.Value.Trim, CType(Session("IndentOutletCode"), String), _
                                                  txtItemDesc.Value.Replace("'", ""), txtReason.Value.Replace("'", ""), Request("Calfrom"))
                ' Only a Boolean result is acted on. Any other returned type leaves the page
                ' without a message. On success the repeater is refilled so the grid shows the
                ' saved values and new hidden "previous" values.
                If TypeOf _saveResult Is Boolean Then
                    If CType(_saveResult, Boolean) Then
                        txtReason.InnerText = ""
                        _genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully')", False)
                        FillRepeater()
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','There is an Error')", False)
                        Exit Sub
                    End If
                End If
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Select a valid item')", False)
                txtItemDesc.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','There is an Error')", False)
        End Try
    End Sub

    ''' <summary>
    ''' This is a static page method reached from client script. EnableSession lets it read the
    ''' session user and outlet. It returns an HTML list fragment for a suggestion box, chosen by
    ''' paramData("Type").
    ''' </summary>
    <WebMethod(EnableSession:=True)> _
    Public Shared Function LoadAjax(paramData As Dictionary(Of String, String)) As String
        Dim _IndentBLL As New IndentBLL
        Dim ItemDt As New DataTable
        Dim ItemRow As DataRow

        Dim TaxDt As New DataTable
        Dim TaxRow As DataRow


        Dim Html As New StringBuilder()
        Html.Append("")

        Try

            ' Len of a missing session value is 0, so an expired session returns a one-item list
            ' saying so instead of running a query.
            If Len(Web.HttpContext.Current.Session.Item("UserCode")) <= 0 Then

                Html.AppendLine("<Ul>")
                Html.AppendLine("<li><a><span style='color:red'>" & "Session Expired" & "</span></a><li>")
                Html.AppendLine("</Ul>")
                Return Html.ToString
            End If


            Dim QueryType As String = paramData("Type")
            Select Case QueryType


                ' "Items" searches items for the current session outlet by the typed filter. Each
                ' entry calls SelectMedicine with the description, the URL-encoded item code and
                ' the alias. The label shows "description(alias)" with the filter highlighted.
                Case "Items"
                    Dim wstr As String = ""
                    ItemDt = _IndentBLL.StockConsumGetMedList(paramData("sFilter"), CType(Web.HttpContext.Current.Session.Item("IndentOutletCode"), String), "", "")
                    If ItemDt.Rows.Count > 0 Then
                        Html.AppendLine("<Ul>")
                    End If
                    For Each ItemRow In ItemDt.Rows
                        Html.AppendLine("<li><a href=""javascript:SelectMedicine('" & _
                                     JsArg(ItemRow("MEDDESC").ToString) & "','" & Web.HttpContext.Current.Server.UrlEncode(ItemRow("IT_CODE")) & "','" & JsArg(ItemRow("ITC_ALIAS").ToString) & "');"">" & _
                                     HighlightFilter(ItemRow("MEDDESC").ToString & "(" & ItemRow("ITC_ALIAS").ToString & ")", paramData("sFilter")) & "</a></li>")
                    Next
                    If ItemDt.Rows.Count > 0 Then
                        Html.AppendLine("</Ul>")
                    Else
                        Html.AppendLine("<Ul>")
                        Html.AppendLine("<li><a><span style='color:red'>" & "No Data Found" & "</span></a><li>")
                        Html.AppendLine("</Ul>")
                    End If


                ' "Tax" lists tax codes matching the filter. CtrlId is echoed back to SelectTax so
                ' the script knows which row's tax box to fill. Any Type other than "Items" or
                ' "Tax" falls through and returns an empty string.
                Case "Tax"
                    TaxDt = _IndentBLL.GetTax(paramData("sFilter"))
                    If TaxDt.Rows.Count > 0 Then
                        Html.AppendLine("<Ul>")
                    End If

                    For Each TaxRow In TaxDt.Rows
                        Html.AppendLine("<li><a href=""javascript:SelectTax('" & _
                                      JsArg(TaxRow("TXC_DESC").ToString) & _
                                      "','" & JsArg(TaxRow("TX_CODE").ToString) & "','" & _
                                       JsArg(paramData("CtrlId")) & "');"">" & _
                                      HighlightFilter(TaxRow("TXC_DESC").ToString, paramData("sFilter")) & "</a></li>")
                    Next


                    If TaxDt.Rows.Count > 0 Then
                        Html.AppendLine("</Ul>")
                    Else
                        Html.AppendLine("<Ul>")
                        Html.AppendLine("<li><a><span style='color:red'>" & "No Data Found" & "</span></a><li>")
                        Html.AppendLine("</Ul>")
                    End If
            End Select
            Return Html.ToString
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "Error Happens"
        End Try
    End Function

    Private Shared Function JsArg(value As String) As String
        Dim jsText As String = HttpUtility.JavaScriptStringEncode(If(value, "")).Replace("%", "\u0025")
        Return HttpUtility.HtmlAttributeEncode(jsText)
    End Function

    ''' <summary>
    ''' HTML-encodes the text and wraps each case-insensitive match of the filter in a red span.
    ''' Regex.Escape makes the filter match literally. For example, text "Paracetamol" with filter
    ''' "CE" gives Para, a red "ce", then tamol. An empty filter returns the whole text encoded,
    ''' with no spans.
    ''' </summary>
    Private Shared Function HighlightFilter(text As String, filter As String) As String
        Dim source As String = If(text, "")
        Dim search As String = If(filter, "")
        Dim result As New StringBuilder()
        Dim last As Integer = 0
        If search.Length > 0 Then
            For Each m As Match In Regex.Matches(source, Regex.Escape(search), RegexOptions.IgnoreCase)
                ' The plain text between the end of the previous match and the start of this one
                ' is encoded separately from the match. last then moves past the match so that the
                ' tail appended after the loop starts in the right place.
                result.Append(HttpUtility.HtmlEncode(source.Substring(last, m.Index - last)))
                result.Append("<span style='color:red'>").Append(HttpUtility.HtmlEncode(m.Value)).Append("</span>")
                last = m.Index + m.Length
            Next
        End If
        result.Append(HttpUtility.HtmlEncode(source.Substring(last)))
        Return result.ToString()
    End Function

    ''' <summary>
    ''' Loads the selected item's category, group, margin and alias, then fills the grid.
    ''' hdnMarginValue must be set before FillRepeater, because the ItemDataBound handler reads it
    ''' to suggest missing selling prices.
    ''' </summary>
    Protected Sub btnItemDetails_ServerClick(sender As Object, e As EventArgs) Handles btnItemDetails.ServerClick
        Try
            If txtItemDesc.Value.Length > 0 And hidItemCode.Value.Length > 0 Then
                Dim dtItem As New DataTable
                dtItem = _IndentBLL.GetItemCatDetailsForRateEditing(hidItemCode.Value.Trim)
                ' If the item has no category row the labels keep their old values, but the stock
                ' grid is still refilled below.
                If dtItem.Rows.Count > 0 Then
                    lblCategory.Text = dtItem.Rows(0)("MCC_DESC")
                    hdnCategory.Value = dtItem.Rows(0)("MC_CODE")
                    lblGroup.Text = dtItem.Rows(0)("MGC_DESC")
                    hdnGroupID.Value = dtItem.Rows(0)("MG_CODE")
                    hdnMarginValue.Value = dtItem.Rows(0)("itn_margin")
                    lblItemCode.Text = dtItem.Rows(0)("itc_alias")
                End If
                FillRepeater()
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Select a valid brand')", False)
                Exit Sub
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the item's stock lines for the session outlet, the same query btSave_Click uses for
    ''' its rights check. When there are no rows, binding Nothing clears any rows still shown before
    ''' the warning.
    ''' </summary>
    Sub FillRepeater()
        Try
            Dim dt As New DataTable
            dt = _IndentBLL.GetItemStockDetailsByItemCodeForRateEditing(hidItemCode.Value.Trim, CType(Session("IndentOutletCode"), String))

            If dt.Rows.Count > 0 And Not IsNothing(dt) Then
                rptRateEditing.DataSource = dt
                rptRateEditing.DataBind()
            Else
                rptRateEditing.DataSource = Nothing
                rptRateEditing.DataBind()
                _genFun.RunScript(Me, "ShowError('Warning','No stock found for this item')", False)
                Exit Sub
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per bound row, after Page_Load has set RightsCount for this request. Only data
    ''' rows are handled; header and footer items lack these controls.
    ''' </summary>
    Protected Sub rptRateEditing_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptRateEditing.ItemDataBound

        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            ' The stored unit codes are copied from hidden fields into the dropdowns. Any value
            ' other than "N" or "P", including empty, selects "B".
            If CType(e.Item.FindControl("hdnPurRateType"), HtmlInputHidden).Value = "N" Then
                CType(e.Item.FindControl("ddlRateUnit"), DropDownList).SelectedValue = "N"
            ElseIf CType(e.Item.FindControl("hdnPurRateType"), HtmlInputHidden).Value = "P" Then
                CType(e.Item.FindControl("ddlRateUnit"), DropDownList).SelectedValue = "P"
            Else
                CType(e.Item.FindControl("ddlRateUnit"), DropDownList).SelectedValue = "B"
            End If

            If CType(e.Item.FindControl("hdnMrpRateType"), HtmlInputHidden).Value = "N" Then
                CType(e.Item.FindControl("ddlMrpUnit"), DropDownList).SelectedValue = "N"
            ElseIf CType(e.Item.FindControl("hdnMrpRateType"), HtmlInputHidden).Value = "P" Then
                CType(e.Item.FindControl("ddlMrpUnit"), DropDownList).SelectedValue = "P"
            Else
                CType(e.Item.FindControl("ddlMrpUnit"), DropDownList).SelectedValue = "B"
            End If

            ' A row whose selling price is not above zero gets a suggested price from the item
            ' margin: rate plus rate times margin over 100. For example, rate 50 with margin 20
            ' gives 50 + 1000/100 = 60. With a margin of zero or less the box is left as bound.
            If Not CType(e.Item.FindControl("txtMrp"), HtmlInputText).Value > 0 Then
                If CType(hdnMarginValue.Value, Double) > 0 Then
                    CType(e.Item.FindControl("txtMrp"), HtmlInputText).Value = CDec(CType(e.Item.FindControl("txtRate"), HtmlInputText).Value) + _
                                                                        ((CDec(CType(e.Item.FindControl("txtRate"), HtmlInputText).Value) * CDec(hdnMarginValue.Value)) / 100)
                End If
            End If

        End If

        ' Without the ALLOW_ALL_EDITING menu right, only the expiry date stays editable. The
        ' matching save path replaces rates, units and tax with stored values, so these locks are
        ' not the only guard.
        If RightsCount = False Then
            If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
                CType(e.Item.FindControl("txtRate"), HtmlInputText).Disabled = True
                CType(e.Item.FindControl("txtMrp"), HtmlInputText).Disabled = True
                CType(e.Item.FindControl("txtTax"), HtmlInputText).Disabled = True
                CType(e.Item.FindControl("txtOriginalMrp"), HtmlInputText).Disabled = True
                CType(e.Item.FindControl("ddlMrpUnit"), DropDownList).Enabled = False
                CType(e.Item.FindControl("ddlRateUnit"), DropDownList).Enabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns an empty string for DBNull. Any other value goes through CDate and is formatted
    ''' dd/MM/yyyy, so a value that cannot be read as a date throws.
    ''' </summary>
    Protected Function DateNULLcheck(ObjDate) As String
        If IsDBNull(ObjDate) = True Then
            Return ""
        Else
            Dim g As New GenFunction
            Return g.GetDateString(CDate(ObjDate), "dd/MM/yyyy")
        End If
    End Function

    ''' <summary>
    ''' Binding an empty table removes all repeater rows. The item, description, reason and visible
    ''' labels are reset, while the hidden category, group and margin fields keep their values until
    ''' the next item is loaded.
    ''' </summary>
    Protected Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        Try
            Dim _dtdummy As New DataTable
            rptRateEditing.DataSource = _dtdummy
            rptRateEditing.DataBind()
            hidItemCode.Value = ""
            txtItemDesc.Value = ""
            txtReason.Value = ""
            lblItemCode.Text = ""
            lblCategory.Text = ""
            lblGroup.Text = ""
            txtItemDesc.Focus()
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
