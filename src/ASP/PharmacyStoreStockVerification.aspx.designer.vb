Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pharmacystore_pharmacystorestockverification_aspx
        Inherits Global.PharmacyStore_PharmacyStoreStockVerification

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/PharmacyStore/PharmacyStoreStockVerification.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/PharmacyStore/PharmacyStoreStockVerification.aspx"
                dependencies(1) = "~/PharmacyStore/PharmacyStoreStockVerification.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Stock Verification"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/NSStyle.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/Store.css"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("rel", "stylesheet")
            attrs.SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control3())
            parser.AddParsedSubObject(Me.__BuildControl__control4())
            parser.AddParsedSubObject(Me.__BuildControl__control5())
            parser.AddParsedSubObject(Me.__BuildControl__control6())
            parser.AddParsedSubObject(Me.__BuildControl__control7())
            parser.AddParsedSubObject(Me.__BuildControl__control8())
            parser.AddParsedSubObject(Me.__BuildControl__control9())
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return ctrl
        End Function

        Private Sub __Render__control2(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(writer)
            parameterContainer.Controls(1).RenderControl(writer)
            parameterContainer.Controls(2).RenderControl(writer)
            parameterContainer.Controls(3).RenderControl(writer)
            parameterContainer.Controls(4).RenderControl(writer)
            parameterContainer.Controls(5).RenderControl(writer)
            parameterContainer.Controls(6).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 0, 2540, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Id")))
            Me.WriteUTF8ResourceString(writer, 2540, 3025, True)
            writer.Write(Session("StoreCounter"))
            Me.WriteUTF8ResourceString(writer, 5565, 7189, True)
            writer.Write(QtyDecimal)
            Me.WriteUTF8ResourceString(writer, 12754, 3034, True)
            writer.Write(QtyDecimal)
            Me.WriteUTF8ResourceString(writer, 15788, 12431, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "         "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.TemplateControl = Me
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.DivRightCloseButton = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivRightCloseButton"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "position: absolute; top: -2px; right: 3px; width: 15px;" & vbCrLf & "            height: 20px; border-bottom-color: white; border-bottom-width: 1px; background-color: rgb(211, 71, 27);")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtItemName() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtItemName = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            attrs.SetAttribute("class", "Mandatory")
            ctrl.ID = "txtItemName"
            attrs.SetAttribute("style", "width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidItemCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidItemCode = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItemCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCategory() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtCategory = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtCategory"
            attrs.SetAttribute("readonly", "readonly")
            attrs.SetAttribute("style", "width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCateory() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidCateory = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidCateory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtReason() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            Me.txtReason = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width: 95%; resize: none;")
            attrs.SetAttribute("class", "Mandatory")
            ctrl.ID = "txtReason"
            attrs.SetAttribute("maxlength", "30")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBatchRequired() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidBatchRequired = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidBatchRequired"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddBatch() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnAddBatch = ctrl
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnAddBatch"
            attrs.SetAttribute("class", "NewButton")
            ctrl.Value = "Add New batch"
            attrs.SetAttribute("onclick", "AddNewBatch();")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv1() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.Div1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div1"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "bedshift_popup_txt2")
            attrs.SetAttribute("style", "border: none;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnAddBatch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnShowNilStock() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnShowNilStock = ctrl
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnShowNilStock"
            attrs.SetAttribute("class", "NewButton")
            ctrl.Value = "Show Nil Stock"
            attrs.SetAttribute("onclick", "ShowNilStock();")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv2() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.Div2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div2"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "bedshift_popup_txt2")
            attrs.SetAttribute("style", "border: none;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnShowNilStock())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAdjDays() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtAdjDays = ctrl
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtAdjDays"
            attrs.SetAttribute("style", "width: 15%;")
            ctrl.MaxLength = 3
            attrs.SetAttribute("onkeypress", "return numOnly(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv3() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.Div3 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div3"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "bedshift_popup_txt2")
            attrs.SetAttribute("style", "border: none; white-space: nowrap;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Stock Adjusted With in" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtAdjDays())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Days" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28219, 3203, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control18
            Return ctrl
        End Function

        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblbatchNo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtBatchNo"
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("style", "display: none;" & vbCrLf & "                                        width: 88%;")
            ctrl.MaxLength = 15
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidbatchNo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidsucode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("SU_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidpurtype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_PURTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidmrptype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_MRPTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("Type"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItem"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("IT_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddocno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_DOCNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddocdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If Not IsDBNull(container.DataItem("ITD_DOCDT")) Then
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_DOCDT")), "dd/MM/yyyy")
            Else
                dateText = ""
            End If
            target.Value = Convert.ToString(dateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddoctype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_DOCTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiditcslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidexpdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If Not IsDBNull(container.DataItem("ITD_EXPDATE")) Then
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_EXPDATE")), "dd/MM/yyyy")
            Else
                dateText = ""
            End If
            target.Value = Convert.ToString(dateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidtaxcode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("TX_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItnStrip"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITN_STRIP"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItnPack"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITN_PACK"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidFrom"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("SFROM"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidMrprate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return ctrl
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_MRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_MRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidPurrate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return ctrl
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_PRATE")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_PRATE")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:8%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control17())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control19())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
            parser.AddParsedSubObject(Me.__BuildControl__control20())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control21())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control22())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control23())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control24())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control25())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control26())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control27())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control28())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control29())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control30())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control31())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control32())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control33())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control34())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control35())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control36())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control39
            Return ctrl
        End Function

        Public Sub __DataBind__control39(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If Not IsDBNull(container.DataItem("ITD_EXPDATE")) Then
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_EXPDATE")), "dd/MM/yyyy")
            Else
                dateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(dateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblExpDate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control39())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtExpDate"
            attrs.SetAttribute("class", "dtpicker Mandatory")
            attrs.SetAttribute("style", "display: none;" & vbCrLf & "                                        width: 88%;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control40
            Return ctrl
        End Function

        Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If Not IsDBNull(container.DataItem("ITD_EXPDATE")) Then
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_EXPDATE")), "dd/MM/yyyy")
            Else
                dateText = ""
            End If
            target.Value = Convert.ToString(dateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:8%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control38())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control40())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control43
            Return ctrl
        End Function

        Public Sub __DataBind__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_PRATE")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_PRATE")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(rateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblPurRate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control43())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtPurRate"
            attrs.SetAttribute("style", "display: none; width: 85%;")
            attrs.SetAttribute("class", "QtyRateClass")
            attrs.SetAttribute("onkeypress", "return numOnly(event);")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control44
            Return ctrl
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_PRATE")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_PRATE")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "QtyRateClass")
            attrs.SetAttribute("style", "width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control42())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control44())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width:1%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As ListItem
            Dim item As New ListItem()
            item.Value = "N"
            item.Text = "No"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As ListItem
            Dim item As New ListItem()
            item.Value = "B"
            item.Text = "Box"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As ListItem
            Dim item As New ListItem()
            item.Value = "P"
            item.Text = "Pack"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal items As ListItemCollection)
            items.Add(Me.__BuildControl__control49())
            items.Add(Me.__BuildControl__control50())
            items.Add(Me.__BuildControl__control51())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPurType"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("Style", "width: 98%;")
            Me.__BuildControl__control48(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control47())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control54
            Return ctrl
        End Function

        Public Sub __DataBind__control54(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_MRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_MRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(rateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblMrpRate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control54())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtMrpRate"
            attrs.SetAttribute("style", "display: none; width: 85%;")
            attrs.SetAttribute("class", "QtyRateClass Mandatory")
            attrs.SetAttribute("onkeypress", "return numOnly(event);")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_MRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_MRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "QtyRateClass")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control53())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control55())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width:1%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As ListItem
            Dim item As New ListItem()
            item.Value = "N"
            item.Text = "No"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As ListItem
            Dim item As New ListItem()
            item.Value = "B"
            item.Text = "Box"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As ListItem
            Dim item As New ListItem()
            item.Value = "P"
            item.Text = "Pack"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control59(ByVal items As ListItemCollection)
            items.Add(Me.__BuildControl__control60())
            items.Add(Me.__BuildControl__control61())
            items.Add(Me.__BuildControl__control62())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbMrpType"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "Mandatory")
            attrs.SetAttribute("Style", "width: 98%;")
            Me.__BuildControl__control59(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control58())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control65
            Return ctrl
        End Function

        Public Sub __DataBind__control65(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_ORIGINALMRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_ORIGINALMRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(rateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblOrgMrp"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control65())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            attrs.SetAttribute("onkeypress", "return numOnly(event);")
            attrs.SetAttribute("class", "QtyRateClass")
            ctrl.ID = "txtOrigMrp"
            attrs.SetAttribute("style", "display: none; width: 95%;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control66
            Return ctrl
        End Function

        Public Sub __DataBinding__control66(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_ORIGINALMRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_ORIGINALMRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", " display: none;width:5%;")
            attrs.SetAttribute("class", "QtyRateClass")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control64())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control66())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control69
            Return ctrl
        End Function

        Public Sub __DataBind__control69(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(FormatNumber(CDbl(container.DataItem("ITN_QTY")), QtyDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblQoh"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control69())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidQoh"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control70
            Return ctrl
        End Function

        Public Sub __DataBinding__control70(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(FormatNumber(CDbl(container.DataItem("ITN_QTY")), QtyDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "QtyRateClass")
            attrs.SetAttribute("style", "width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control68())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control70())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtPhyStock"
            attrs.SetAttribute("style", "width: 6em;")
            attrs.SetAttribute("class", "QtyRateClass Mandatory")
            attrs.SetAttribute("onkeypress", "return numOnly(event);")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control72
            Return ctrl
        End Function

        Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("PHYQTY"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:right;padding-right:1%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control72())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAdjType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control74
            Return ctrl
        End Function

        Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(container.DataItem("ADJTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidAdjType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control75
            Return ctrl
        End Function

        Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ADJTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidAdjVal"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control76
            Return ctrl
        End Function

        Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ADJVAL"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control74())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control75())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control76())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtAdjQty"
            attrs.SetAttribute("style", "width: 85%; border: none;" & vbCrLf & "                                        background-color: rgba(0, 0, 0, 0);")
            attrs.SetAttribute("readonly", "readonly")
            attrs.SetAttribute("class", "QtyRateClass")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control78
            Return ctrl
        End Function

        Public Sub __DataBinding__control78(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ADJQTY"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width:5%;")
            attrs.SetAttribute("class", "QtyRateClass")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control78())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width:1%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control82
            Return ctrl
        End Function

        Public Sub __DataBind__control82(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("TXC_ALIAS"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblTax"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control82())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbTax"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("Style", "width: 98%; display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control81())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control83())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbSupplier"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("Style", "width: 50%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control85())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As HtmlImage
            Dim ctrl As New HtmlImage()
            ctrl.Src = "../img/checkmark.png"
            ctrl.ID = "imgverified"
            ctrl.Visible = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control87())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal cells As HtmlTableCellCollection)
            cells.Add(Me.__BuildControl__control16())
            cells.Add(Me.__BuildControl__control37())
            cells.Add(Me.__BuildControl__control41())
            cells.Add(Me.__BuildControl__control45())
            cells.Add(Me.__BuildControl__control46())
            cells.Add(Me.__BuildControl__control52())
            cells.Add(Me.__BuildControl__control56())
            cells.Add(Me.__BuildControl__control57())
            cells.Add(Me.__BuildControl__control63())
            cells.Add(Me.__BuildControl__control67())
            cells.Add(Me.__BuildControl__control71())
            cells.Add(Me.__BuildControl__control73())
            cells.Add(Me.__BuildControl__control77())
            cells.Add(Me.__BuildControl__control79())
            cells.Add(Me.__BuildControl__control80())
            cells.Add(Me.__BuildControl__control84())
            cells.Add(Me.__BuildControl__control86())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlTableRow
            Dim ctrl As New HtmlTableRow()
            ctrl.TemplateControl = Me
            ctrl.ID = "trData"
            Me.__BuildControl__control15(ctrl.Cells)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control88(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </tbody>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptItemDetails() As Repeater
            Dim ctrl As New Repeater()
            Me.RptItemDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control88))
            ctrl.ID = "RptItemDetails"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivStatus() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divStatus = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "background-color: rgba(92, 165, 47, 0.34); width: auto; bottom: 11%;" & vbCrLf & "                    position: fixed; color: black;")
            attrs.SetAttribute("class", "Legend LGBorder")
            ctrl.ID = "divStatus"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Stock Adjusted within XXX Days" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgverified() As HtmlImage
            Dim ctrl As New HtmlImage()
            Me.imgverified = ctrl
            ctrl.Src = "../img/checkmark.png"
            ctrl.ID = "imgverified"
            ctrl.Visible = True
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "height: 21px;position:relative;float:left;")
            ctrl.Alt = "Verified Image"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv4() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.div4 = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width: auto; bottom: 11%; position: fixed; color: black; left: 18%;font-weight:bold;box-sizing:border-box;")
            ctrl.ID = "div4"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlimgverified())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <span style=""position: relative;float: left;margin-left: 5px;margin-top: 5px;"">- Verified Batches</span>" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control89(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31422, 1478, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control95
            Return ctrl
        End Function

        Public Sub __DataBind__control95(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblbatchNo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control95())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control96() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtBatchNo"
            attrs.SetAttribute("style", "display: none; width: 95%;")
            ctrl.MaxLength = 15
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control96
            Return ctrl
        End Function

        Public Sub __DataBinding__control96(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidsucode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control97
            Return ctrl
        End Function

        Public Sub __DataBinding__control97(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("SU_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control98() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidpurtype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control98
            Return ctrl
        End Function

        Public Sub __DataBinding__control98(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_PURTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control99() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidmrptype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control99
            Return ctrl
        End Function

        Public Sub __DataBinding__control99(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_MRPTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control100() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItem"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control100
            Return ctrl
        End Function

        Public Sub __DataBinding__control100(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("IT_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control101() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddocno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control101
            Return ctrl
        End Function

        Public Sub __DataBinding__control101(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_DOCNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control102() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddocdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control102
            Return ctrl
        End Function

        Public Sub __DataBinding__control102(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If IsDBNull(container.DataItem("ITD_DOCDT")) Then
                dateText = ""
            Else
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_DOCDT")), "dd/MM/yyyy")
            End If
            target.Value = Convert.ToString(dateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control103() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiddoctype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control103
            Return ctrl
        End Function

        Public Sub __DataBinding__control103(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_DOCTYPE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control104() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hiditcslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control104
            Return ctrl
        End Function

        Public Sub __DataBinding__control104(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control105() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidexpdate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control105
            Return ctrl
        End Function

        Public Sub __DataBinding__control105(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If IsDBNull(container.DataItem("ITD_EXPDATE")) Then
                dateText = ""
            Else
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_EXPDATE")), "dd/MM/yyyy")
            End If
            target.Value = Convert.ToString(dateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control106() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidtaxcode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control106
            Return ctrl
        End Function

        Public Sub __DataBinding__control106(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("TX_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control107() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItnStrip"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control107
            Return ctrl
        End Function

        Public Sub __DataBinding__control107(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITN_STRIP"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control108() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidItnPack"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control108
            Return ctrl
        End Function

        Public Sub __DataBinding__control108(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITN_PACK"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control109() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidBatchNo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control109
            Return ctrl
        End Function

        Public Sub __DataBinding__control109(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("ITC_BATCHNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:15%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control94())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control96())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control97())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control98())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control99())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control100())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control101())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control102())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control103())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control104())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control105())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control106())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control107())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control108())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control109())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control112() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control112
            Return ctrl
        End Function

        Public Sub __DataBind__control112(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim dateText As String
            If IsDBNull(container.DataItem("ITD_EXPDATE")) Then
                dateText = ""
            Else
                Dim gen As New GenFunction()
                dateText = gen.GetDateString(CDate(container.DataItem("ITD_EXPDATE")), "dd/MM/yyyy")
            End If
            target.SetDataBoundString(0, Convert.ToString(dateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control111() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblExpDate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control112())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control113() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtExpDate"
            attrs.SetAttribute("style", "display: none; width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control110() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:5%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control111())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control113())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control116() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control116
            Return ctrl
        End Function

        Public Sub __DataBind__control116(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_PRATE")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_PRATE")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(rateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control115() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblPurRate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control116())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control117() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtPurRate"
            attrs.SetAttribute("style", "display: none; width: 95%;")
            attrs.SetAttribute("class", "QtyRateClass")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control117
            Return ctrl
        End Function

        Public Sub __DataBinding__control117(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_PRATE")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_PRATE")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control114() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "QtyRateClass")
            attrs.SetAttribute("style", "width:15%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control115())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control117())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control120() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control120
            Return ctrl
        End Function

        Public Sub __DataBind__control120(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_MRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_MRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.SetDataBoundString(0, Convert.ToString(rateText, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control119() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblMrpRate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control120())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control121() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtMrpRate"
            attrs.SetAttribute("style", "display: none; width: 95%;")
            attrs.SetAttribute("class", "QtyRateClass")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control121
            Return ctrl
        End Function

        Public Sub __DataBinding__control121(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            Dim rateText As String
            If Not IsDBNull(container.DataItem("ITN_MRP")) Then
                rateText = FormatNumber(CDbl(container.DataItem("ITN_MRP")), InveDecimal, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                rateText = ""
            End If
            target.Value = Convert.ToString(rateText, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control118() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "QtyRateClass")
            attrs.SetAttribute("style", "padding-right:1em;width:20%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control119())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control121())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control124() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control124
            Return ctrl
        End Function

        Public Sub __DataBind__control124(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("SUC_NAME"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control123() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.ID = "lblSupplier"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control124())
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control122() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "text-align:left;width:35%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
            parser.AddParsedSubObject(Me.__BuildControl__control123())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control126() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "checkbox")
            ctrl.ID = "chkSelect"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control125() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "width:10%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            parser.AddParsedSubObject(Me.__BuildControl__control126())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control92(ByVal cells As HtmlTableCellCollection)
            cells.Add(Me.__BuildControl__control93())
            cells.Add(Me.__BuildControl__control110())
            cells.Add(Me.__BuildControl__control114())
            cells.Add(Me.__BuildControl__control118())
            cells.Add(Me.__BuildControl__control122())
            cells.Add(Me.__BuildControl__control125())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As HtmlTableRow
            Dim ctrl As New HtmlTableRow()
            ctrl.TemplateControl = Me
            ctrl.ID = "trData"
            Me.__BuildControl__control92(ctrl.Cells)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control90(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control91())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control127(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptNilStock() As Repeater
            Dim ctrl As New Repeater()
            Me.RptNilStock = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control89))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control90))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control127))
            ctrl.ID = "RptNilStock"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btSave = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            attrs.SetAttribute("class", "NewButton")
            ctrl.ID = "btSave"
            ctrl.Value = " Save [Alt+S] "
            attrs.SetAttribute("style", " height: 30px; width: 100px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnReset() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnReset = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            attrs.SetAttribute("class", "NewButton")
            ctrl.ID = "btnReset"
            ctrl.Value = " Reset [Alt+T]"
            attrs.SetAttribute("style", "height: 30px; width: 100px;")
            attrs.SetAttribute("accesskey", "T")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnClose = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "CloseButton"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            attrs.SetAttribute("class", "NewButton")
            ctrl.ID = "btnClose"
            ctrl.Value = " Close [Alt+O] "
            attrs.SetAttribute("style", " height: 30px; width: 100px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnSearch = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnSearch"
            ctrl.Value = "Btndummy"
            attrs.SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSetBatch() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnSetBatch = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnSetBatch"
            ctrl.Value = "Btndummy"
            attrs.SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDrawTable() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnDrawTable = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnDrawTable"
            ctrl.Value = "Btndummy"
            attrs.SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidfrom() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidfrom = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidfrom"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSupList() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnSupList = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnSupList"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      <div id=""SummaryDiv"" style=""height:500px;width:100% !important;box-sizing:border-box;margin-top:36px;padding:5px;"">" & vbCrLf & "      " & vbCrLf & "             "))
            parser.AddParsedSubObject(Me.__BuildControldivLoadMessage())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "             <div id=""divLoadStatus"" class=""divLoadStatus"" style=""display: none"">" & vbCrLf & vbCrLf & "            </div>" & vbCrLf & vbCrLf & "             <div class=""TitleDisplay"">" & vbCrLf & "                Stock Verification" & vbCrLf & "              </div>" & vbCrLf & vbCrLf & "             "))
            parser.AddParsedSubObject(Me.__BuildControlDivRightCloseButton())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32900, 440, True))
            parser.AddParsedSubObject(Me.__BuildControltxtItemName())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidItemCode())
            parser.AddParsedSubObject(New LiteralControl("    " & vbCrLf & "                             </td>" & vbCrLf & vbCrLf & "                            <td>" & vbCrLf & "                                Category" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtCategory())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlhidCateory())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33340, 270, True))
            parser.AddParsedSubObject(Me.__BuildControltxtReason())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                      "))
            parser.AddParsedSubObject(Me.__BuildControlhidBatchRequired())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33610, 479, True))
            parser.AddParsedSubObject(Me.__BuildControlDiv1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                      <div class=""bedshift_popup_lft"" style=""width: 33%;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDiv2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                   <div class=""bedshift_popup_lft"" style=""width: 33%;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDiv3())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34089, 331, True))
            parser.AddParsedSubObject(Me.__BuildControlRptItemDetails())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControldivStatus())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControldiv4())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                <div style=""width: 99%; margin-top: 0.2%; color: #000; max-height: 415px; padding: 5px;" & vbCrLf & "                    overflow-y: auto; display: none;"" class=""LGBorder"" id=""divNilStock"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlRptNilStock())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34420, 519, True))
            parser.AddParsedSubObject(Me.__BuildControlbtSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            parser.AddParsedSubObject(Me.__BuildControlbtnReset())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                  "))
            parser.AddParsedSubObject(Me.__BuildControlbtnClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                 " & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnSetBatch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlbtnDrawTable())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlhidfrom())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            parser.AddParsedSubObject(Me.__BuildControlhdnSupList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New AttributedUpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            ctrl.ID = "UpdatePanel1"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "height:100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim attrs As IAttributeAccessor = ctrl
            attrs.SetAttribute("autocomplete", "off")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         " & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & " " & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal page As pharmacystore_pharmacystorestockverification_aspx)
            page.EnableEventValidation = False
            Me.InitializeCulture()
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(Me.__BuildControl__control2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "  " & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 309340129
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
