Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class indent_outletrateediting_aspx
        Inherits Global.OutletRateEditing
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Indent/OutletRateEditing.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Indent/OutletRateEditing.aspx"
                dependencies(1) = "~/Indent/OutletRateEditing.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Rate Editing"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/listbox.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim recordLink As HtmlLink
            Dim jqueryLink As HtmlLink
            Dim listboxLink As HtmlLink
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(title)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 349, True))
            jqueryLink = __BuildControl__control6()
            parser.AddParsedSubObject(jqueryLink)
            listboxLink = __BuildControl__control7()
            parser.AddParsedSubObject(listboxLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(349, 13824, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControltxtItemDesc() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtItemDesc = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtItemDesc"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Item Code/Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 83%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhidItemCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidItemCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidItemCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControllblItemCode() As Label
            Dim ctrl As New Label()
            lblItemCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblItemCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "labelHead")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;" & vbCrLf & "                                    width: 26%")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControllblCategory() As Label
            Dim ctrl As New Label()
            lblCategory = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCategory"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "labelHead")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;" & vbCrLf & "                                    width: 26%")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnCategory() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCategory = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCategory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControllblGroup() As Label
            Dim ctrl As New Label()
            lblGroup = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblGroup"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "labelHead")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;" & vbCrLf & "                                    width: 15%")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnGroupID() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnGroupID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnGroupID"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14173, 2560, True))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control12
            Return ctrl
        End Function

        Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control14() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnDocno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_DOCNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnDocType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_DOCTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnItemSlno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnStrip"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITN_STRIP"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPack"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITN_PACK"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnmargin"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITN_MARGIN"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnQty"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITN_QTY"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLoose"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control21
            Return ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITN_LOOSE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPurType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_PURTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnMRPType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_MRPTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnMRP"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_MRP")), "", FormatNumber(CDbl(Eval("ITN_MRP")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnRate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_PRATE")), "", FormatNumber(CDbl(Eval("ITN_PRATE")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnOrgMRP"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_ORIGINALMRP")), "", FormatNumber(CDbl(Eval("ITN_ORIGINALMRP")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnTaxCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TX_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnExpDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Me.DateNULLcheck(Container.DataItem("ITD_EXPDATE")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control29() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblBatchNo"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control30() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right; padding-right: 8px;"">" & vbCrLf & "                                                ")
            ctrl.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""padding-left: 2px;"">" & vbCrLf & "                                                ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control30
            Return ctrl
        End Function

        Public Sub __DataBind__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("ITN_QTY"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.DataItem("ITN_LOOSE"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control31() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtExpDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "FooterAnti Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Me.DateNULLcheck(Container.DataItem("ITD_EXPDATE")), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control34() As ListItem
            Dim item As New ListItem()
            item.Text = "No"
            item.Value = "N"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control35() As ListItem
            Dim item As New ListItem()
            item.Text = "Pack"
            item.Value = "P"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control36() As ListItem
            Dim item As New ListItem()
            item.Text = "Box"
            item.Value = "B"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control33(ByVal __ctrl As ListItemCollection)
            Dim noItem As ListItem = __BuildControl__control34()
            __ctrl.Add(noItem)
            Dim packItem As ListItem = __BuildControl__control35()
            __ctrl.Add(packItem)
            Dim boxItem As ListItem = __BuildControl__control36()
            __ctrl.Add(boxItem)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control32() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "")
            ctrl.ID = "ddlRateUnit"
            ctrl.Enabled = False
            __BuildControl__control33(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPurRateType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control37
            Return ctrl
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_PURTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control38() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 90%")
            ctrl.MaxLength = 17
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            ctrl.ID = "txtRate"
            ctrl.Disabled = True
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control38
            Return ctrl
        End Function

        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_PRATE")), "", FormatNumber(CDbl(Eval("ITN_PRATE")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control41() As ListItem
            Dim item As New ListItem()
            item.Text = "No"
            item.Value = "N"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control42() As ListItem
            Dim item As New ListItem()
            item.Text = "Pack"
            item.Value = "P"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control43() As ListItem
            Dim item As New ListItem()
            item.Text = "Box"
            item.Value = "B"
            Return item
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control40(ByVal __ctrl As ListItemCollection)
            Dim noItem As ListItem = __BuildControl__control41()
            __ctrl.Add(noItem)
            Dim packItem As ListItem = __BuildControl__control42()
            __ctrl.Add(packItem)
            Dim boxItem As ListItem = __BuildControl__control43()
            __ctrl.Add(boxItem)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control39() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "")
            ctrl.ID = "ddlMrpUnit"
            ctrl.Enabled = False
            __BuildControl__control40(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control44() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnMrpRateType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control44
            Return ctrl
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("ITC_MRPTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control45() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            ctrl.MaxLength = 17
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            ctrl.ID = "txtMrp"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control45
            Return ctrl
        End Function

        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_MRP")), "", FormatNumber(CDbl(Eval("ITN_MRP")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control46() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 82%; text-align: right;")
            ctrl.MaxLength = 17
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            ctrl.ID = "txtOriginalMrp"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control46
            Return ctrl
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(If(IsDBNull(Eval("ITN_ORIGINALMRP")), "", FormatNumber(CDbl(Eval("ITN_ORIGINALMRP")), CInt(hdnDecimalRound.Value.Trim()), , , TriState.False)), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control47() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "")
            ctrl.ID = "txtTax"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control47
            Return ctrl
        End Function

        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TXC_DESC"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnTax"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control48
            Return ctrl
        End Function

        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("TX_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim rowStart As DataBoundLiteralControl = __BuildControl__control12()
            Dim hdnLoose As HtmlInputHidden
            Dim hdnPurType As HtmlInputHidden
            Dim hdnMRPType As HtmlInputHidden
            Dim hdnMRP As HtmlInputHidden
            Dim hdnRate As HtmlInputHidden
            Dim hdnOrgMRP As HtmlInputHidden
            Dim hdnTaxCode As HtmlInputHidden
            Dim hdnExpDate As HtmlInputHidden
            Dim lblBatchNo As Label
            Dim quantityCells As DataBoundLiteralControl
            Dim hidSlno As HtmlInputHidden
            Dim txtExpDate As HtmlInputText
            Dim ddlRateUnit As DropDownList
            Dim hdnPurRateType As HtmlInputHidden
            Dim txtRate As HtmlInputText
            Dim ddlMrpUnit As DropDownList
            Dim hdnMrpRateType As HtmlInputHidden
            Dim txtMrp As HtmlInputText
            Dim txtOriginalMrp As HtmlInputText
            Dim txtTax As HtmlInputText
            Dim hdnTax As HtmlInputHidden
            Dim hdnDocno As HtmlInputHidden
            Dim hdnDocType As HtmlInputHidden
            Dim hdnItemSlno As HtmlInputHidden
            Dim hdnStrip As HtmlInputHidden
            Dim hdnPack As HtmlInputHidden
            Dim hdnmargin As HtmlInputHidden
            Dim hdnQty As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowStart)
            hidSlno = __BuildControl__control13()
            parser.AddParsedSubObject(hidSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnDocno = __BuildControl__control14()
            parser.AddParsedSubObject(hdnDocno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnDocType = __BuildControl__control15()
            parser.AddParsedSubObject(hdnDocType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnItemSlno = __BuildControl__control16()
            parser.AddParsedSubObject(hdnItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnStrip = __BuildControl__control17()
            parser.AddParsedSubObject(hdnStrip)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnPack = __BuildControl__control18()
            parser.AddParsedSubObject(hdnPack)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnmargin = __BuildControl__control19()
            parser.AddParsedSubObject(hdnmargin)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnQty = __BuildControl__control20()
            parser.AddParsedSubObject(hdnQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnLoose = __BuildControl__control21()
            parser.AddParsedSubObject(hdnLoose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnPurType = __BuildControl__control22()
            parser.AddParsedSubObject(hdnPurType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnMRPType = __BuildControl__control23()
            parser.AddParsedSubObject(hdnMRPType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnMRP = __BuildControl__control24()
            parser.AddParsedSubObject(hdnMRP)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnRate = __BuildControl__control25()
            parser.AddParsedSubObject(hdnRate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnOrgMRP = __BuildControl__control26()
            parser.AddParsedSubObject(hdnOrgMRP)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnTaxCode = __BuildControl__control27()
            parser.AddParsedSubObject(hdnTaxCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnExpDate = __BuildControl__control28()
            parser.AddParsedSubObject(hdnExpDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            lblBatchNo = __BuildControl__control29()
            parser.AddParsedSubObject(lblBatchNo)
            quantityCells = __BuildControl__control30()
            parser.AddParsedSubObject(quantityCells)
            txtExpDate = __BuildControl__control31()
            parser.AddParsedSubObject(txtExpDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right"">" & vbCrLf & "                                                "))
            ddlRateUnit = __BuildControl__control32()
            parser.AddParsedSubObject(ddlRateUnit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnPurRateType = __BuildControl__control37()
            parser.AddParsedSubObject(hdnPurRateType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align:right; padding-right: 8px;"">" & vbCrLf & "                                                "))
            txtRate = __BuildControl__control38()
            parser.AddParsedSubObject(txtRate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            ddlMrpUnit = __BuildControl__control39()
            parser.AddParsedSubObject(ddlMrpUnit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnMrpRateType = __BuildControl__control44()
            parser.AddParsedSubObject(hdnMrpRateType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align:right;"">" & vbCrLf & "                                                "))
            txtMrp = __BuildControl__control45()
            parser.AddParsedSubObject(txtMrp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align:right;"">" & vbCrLf & "                                                "))
            txtOriginalMrp = __BuildControl__control46()
            parser.AddParsedSubObject(txtOriginalMrp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""padding-left: 8px;"">" & vbCrLf & "                                                "))
            txtTax = __BuildControl__control47()
            parser.AddParsedSubObject(txtTax)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            hdnTax = __BuildControl__control48()
            parser.AddParsedSubObject(hdnTax)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control49(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControlrptRateEditing() As Repeater
            Dim ctrl As New Repeater()
            rptRateEditing = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control49))
            ctrl.ID = "rptRateEditing"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtnItemDetails() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnItemDetails = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnItemDetails"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnDecimalRound() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnDecimalRound = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDecimalRound"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnMarginValue() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnMarginValue = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnMarginValue"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnlogreasonparam() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnlogreasonparam = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnlogreasonparam"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControltxtReason() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            txtReason = ctrl
            ctrl.ID = "txtReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "50")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 20px; width: 100%; resize: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControldivReason() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divReason = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: black; width: 100%; float: left;")
            Dim reasonBox As HtmlTextArea
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16733, 459, True))
            reasonBox = __BuildControltxtReason()
            parser.AddParsedSubObject(reasonBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtClear() As Button
            Dim ctrl As New Button()
            btClear = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btClear"
            ctrl.CssClass = "NewButton"
            ctrl.Text = " Clear [Alt+C]"
            ctrl.ToolTip = "Clear [Alt+C]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;")
            ctrl.AccessKey = "C"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtSave() As Button
            Dim ctrl As New Button()
            btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btSave"
            ctrl.CssClass = "NewButton"
            ctrl.Text = " Save [Alt+S]"
            ctrl.ToolTip = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;")
            ctrl.AccessKey = "S"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim itemDescBox As HtmlInputText
            Dim decimalRoundField As HtmlInputHidden
            Dim marginValueField As HtmlInputHidden
            Dim logReasonField As HtmlInputHidden
            Dim reasonDiv As HtmlGenericControl
            Dim clearButton As Button
            Dim saveButton As Button
            Dim itemCodeField As HtmlInputHidden
            Dim itemCodeLabel As Label
            Dim categoryLabel As Label
            Dim categoryField As HtmlInputHidden
            Dim groupLabel As Label
            Dim groupField As HtmlInputHidden
            Dim rateRepeater As Repeater
            Dim itemDetailsButton As HtmlInputButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17192, 597, True))
            itemDescBox = __BuildControltxtItemDesc()
            parser.AddParsedSubObject(itemDescBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            itemCodeField = __BuildControlhidItemCode()
            parser.AddParsedSubObject(itemCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 7%;"">" & vbCrLf & "                                Item Code" & vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 12%;"">" & vbCrLf & "                                "))
            itemCodeLabel = __BuildControllblItemCode()
            parser.AddParsedSubObject(itemCodeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 6%;"">" & vbCrLf & "                                Category" & vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 16%;"">" & vbCrLf & "                                "))
            categoryLabel = __BuildControllblCategory()
            parser.AddParsedSubObject(categoryLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            categoryField = __BuildControlhdnCategory()
            parser.AddParsedSubObject(categoryField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td style=""width: 5%;"">" & vbCrLf & "                                Group" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            groupLabel = __BuildControllblGroup()
            parser.AddParsedSubObject(groupLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            groupField = __BuildControlhdnGroupID()
            parser.AddParsedSubObject(groupField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                       " & vbCrLf & "                            <tr>" & vbCrLf & "                            <div id=""divRateEditing"" style=""width: 100%;  overflow: auto;"">" & vbCrLf & "                                "))
            rateRepeater = __BuildControlrptRateEditing()
            parser.AddParsedSubObject(rateRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                           </div>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                    "))
            itemDetailsButton = __BuildControlbtnItemDetails()
            parser.AddParsedSubObject(itemDetailsButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            decimalRoundField = __BuildControlhdnDecimalRound()
            parser.AddParsedSubObject(decimalRoundField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            marginValueField = __BuildControlhdnMarginValue()
            parser.AddParsedSubObject(marginValueField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     "))
            logReasonField = __BuildControlhdnlogreasonparam()
            parser.AddParsedSubObject(logReasonField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17789, 746, True))
            reasonDiv = __BuildControldivReason()
            parser.AddParsedSubObject(reasonDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18535, 400, True))
            clearButton = __BuildControlbtClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18935, 318, True))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As ScriptManager
            Dim loadMessage As UpdateProgress
            Dim updatePanel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            scriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "        "))
            loadMessage = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadMessage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19253, 633, True))
            updatePanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(updatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As indent_outletrateediting_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    <div id=""divErrorMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 364806220
        End Function

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
