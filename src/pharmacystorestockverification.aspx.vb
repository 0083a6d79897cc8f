Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' Stock verification page for one item in the store held in Session("StoreCounter"). btnSearch
''' loads the item's batches into RptItemDetails and its nil-quantity batches into RptNilStock.
''' btnSetBatch and btnDrawTable add rows, and btSave turns every row with a physical stock entry
''' into a StockVerificationDto. The grid's working state lives in the repeater's posted controls,
''' so each handler that changes rows first copies every current row back into a DataTable and
''' rebinds. That way the user's typed entries survive the rebind.
''' </summary>
Public Class PharmacyStore_PharmacyStoreStockVerification
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents DivRightCloseButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Item name box. It is disabled in view mode (Id=view), so the item passed in the query string
    ''' stays fixed for that page.
    ''' </summary>
    Protected WithEvents txtItemName As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' Selected item code. btnSetBatch, btnDrawTable and ValidateData treat an empty trimmed value
    ''' as no item chosen and stop with a warning.
    ''' </summary>
    Protected WithEvents hidItemCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtCategory As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidCateory As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtReason As Global.System.Web.UI.HtmlControls.HtmlTextArea
    ''' <summary>
    ''' Batch-required flag of the item. checkBatchRequired hides btnAddBatch only for "N".
    ''' Page_Load sets it on the server only in view mode; otherwise it keeps whatever value was
    ''' posted.
    ''' </summary>
    Protected WithEvents hidBatchRequired As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnAddBatch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Div1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnShowNilStock As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Div2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Look-back window in days for the adjustment and verification history. It defaults to 30 on
    ''' first load, and RptItemDetails_ItemDataBound reads it for each "O" row.
    ''' </summary>
    Protected WithEvents txtAdjDays As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Div3 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Working grid. Hidden fields inside each item (hidType, hidFrom, hiddocno, hiddoctype,
    ''' hiditcslno and others) carry the row's values across postbacks, and every handler reads them
    ''' back with FindControl.
    ''' </summary>
    Protected WithEvents RptItemDetails As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents divStatus As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Page-level image. The verified mark toggled in RptItemDetails_ItemDataBound is a different
    ''' control: the one with the same ID inside each repeater item.
    ''' </summary>
    Protected WithEvents imgverified As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents div4 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Nil-quantity batches of the item. btnDrawTable moves the rows whose chkSelect box is ticked
    ''' into the working grid.
    ''' </summary>
    Protected WithEvents RptNilStock As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents btSave As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnReset As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnClose As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSearch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSetBatch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnDrawTable As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' Flag read by btnSetBatch: "D" makes it redraw the grid without appending a new blank row.
    ''' btnSetBatch clears it after each rebind, and ClearControls clears it on reset.
    ''' </summary>
    Protected WithEvents hidfrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Filled from the store parameters' psc_supp_item on every request. It keeps its posted value
    ''' when the store has no parameter row.
    ''' </summary>
    Protected WithEvents hdnSupList As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Decimal places for quantities, taken from the store's PSN_GRNQTYDECIMAL. A new page instance
    ''' serves each request, so this starts at 1 and Page_Load reloads it every time; it stays 1
    ''' when the store has no parameter row.
    ''' </summary>
    Public QtyDecimal As Integer = 1
    ''' <summary>
    ''' Decimal places for inventory values, taken from the hospital setting HON_INVENTORYDECIMAL
    ''' and reloaded on every request.
    ''' </summary>
    Public InveDecimal As Integer = 1

    ''' <summary>
    ''' Batch-required flag of the selected item. It is a per-request field, so btnSearch,
    ''' btnSetBatch and btnDrawTable each fetch it again with GetIsBatchRequired before blanking
    ''' batch and expiry cells for "N".
    ''' </summary>
    Dim isBatchRqd As String = ""

    Dim _genfun As New GenFunction

    ''' <summary>
    ''' Item code from the It_Code query value. It is set only on the first load in view mode.
    ''' </summary>
    Dim itCode As String

    ''' <summary>
    ''' Runs on every request, first load and postback alike. It checks the session, refreshes the
    ''' status caption, seeds the store from the query string and reloads the decimal settings; on
    ''' first load in view mode it also preselects the item in the browser. Any exception is logged
    ''' and the rest of the method is skipped, including checkBatchRequired and the date picker
    ''' script.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The session check comes before anything reads Session("StoreCounter") or the other
            ' session values.
            _genfun.CheckSession()
            If Not IsPostBack Then
                ' Default window. RptItemDetails_ItemDataBound turns 30 into a history range from
                ' 30 days before today through today.
                txtAdjDays.Value = 30
                divStatus.InnerHtml = "Stock Adjusted within " & txtAdjDays.Value.Trim & " Days"
            Else
                ' On postback the caption shows whatever window the user typed, HTML-encoded
                ' before it goes into InnerHtml.
                divStatus.InnerHtml = "Stock Adjusted within " & HttpUtility.HtmlEncode(txtAdjDays.Value.Trim) & " Days"
            End If
            Dim objBLL As New PharmacyStoreBLL
            ' With PB=T both close controls are hidden and st_code supplies the store.
            ' Request(...) looks the key up in the query string, form, cookies and server
            ' variables.
            If IsNothing(Request("PB")) = False Then
                If Request("PB") = "T" Then
                    btnClose.Style.Add("display", "none")
                    DivRightCloseButton.Style.Add("display", "none")
                    If Request("st_code").Trim.Length > 0 Then
                        ' The store is seeded only when the session has none, so a store already
                        ' set in this session takes precedence over st_code.
                        If IsNothing(Session("StoreCounter")) Then
                            Session("StoreCounter") = Request("st_code").Trim
                        End If

                    End If
                End If
            End If
            ' Read on every request because InveDecimal and QtyDecimal are instance fields.
            ' Rows(0) is read without a row check, so an empty hospital settings table throws and
            ' the Catch logs it.
            Dim dtSettingHospital As DataTable = objBLL.GetInventorySettingsForHospital()
            InveDecimal = CInt(dtSettingHospital.Rows(0)("HON_INVENTORYDECIMAL"))
            Dim dtSettings As DataTable = objBLL.GetStoreParams(Session("StoreCounter"))
            ' Store parameters are optional. With no row, QtyDecimal keeps its default of 1 and
            ' hdnSupList keeps its posted value.
            If dtSettings.Rows.Count > 0 Then
                QtyDecimal = CInt(dtSettings.Rows(0)("PSN_GRNQTYDECIMAL"))
                hdnSupList.Value = dtSettings.Rows(0)("psc_supp_item")
            End If
            ' View mode applies only on first load, so postbacks do not disable the box again or
            ' rerun the client selection script.
            If IsPostBack = False Then
                If IsNothing(Request("Id")) = False Then
                    If Request("Id") = "view" Then
                        txtItemName.Disabled = True
                        itCode = Request("It_Code")
                        ' Looks the item up in the current store. With no row, the page loads
                        ' without a preselected item and hidBatchRequired keeps its value.
                        Dim dt As DataTable = objBLL.GetMedicineByItemCode(itCode, Session("StoreCounter"))
                        If dt.Rows.Count > 0 Then
                            ' Set before checkBatchRequired runs, so the first render shows or
                            ' hides btnAddBatch for the preselected item.
                            hidBatchRequired.Value = dt.Rows(0)("MCC_BATCHRQD")
                            ' Passes the description, URL-encoded code, aliases, category code and
                            ' batch flag to the client function SelectMedicineByItem. Single
                            ' quotes in the description are escaped with a backslash so they do
                            ' not close the JavaScript string literal.
                            _genfun.RunScript(Me, "SelectMedicineByItem('" & dt.Rows(0)("ITC_DESC").ToString.Replace("'", "\'") & "','" & Server.UrlEncode(dt.Rows(0)("IT_CODE")) & "', '" & dt.Rows(0)("ITC_ALIAS") & "', '" & dt.Rows(0)("MCC_ALIAS") & "','" & dt.Rows(0)("MC_CODE") & "','" & dt.Rows(0)("MCC_BATCHRQD") & "');", True)
                        End If
                    End If
                End If
            End If

            ' Called after the view-mode lookup so it sees the batch flag that lookup set.
            checkBatchRequired()
            ' The date picker script is registered on every request, postbacks included.
            _genfun.RunScript(Me, "SetDatePicker();", True)
        Catch ex As Exception
            ' The log entry names the failing method and the request URL. No message is shown to
            ' the user for errors here.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected item's batches from the database and fills both repeaters, discarding any
    ''' unsaved rows in the grid. The loaded table is kept in ViewState("ItemData"), whose column
    ''' layout btnDrawTable later clones. btnReset_Click reuses this handler to restore the grid.
    ''' </summary>
    Protected Sub btnSearch_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick
        Try
            Dim dt As DataTable
            ' Session("StoreCounter").ToString throws when no store is set. The Catch logs it, and
            ' the repeaters keep what they showed before.
            dt = New PharmacyStoreBLL().GetBatches(Session("StoreCounter").ToString.Trim, hidItemCode.Value, "")
            ' Fetched again here because isBatchRqd does not survive between requests.
            isBatchRqd = New PharmacyStoreBLL().GetIsBatchRequired(hidItemCode.Value)
            ' DataBind fires RptItemDetails_ItemDataBound for each row, which sets up the
            ' dropdowns, tint and verified mark before the loop below runs.
            RptItemDetails.DataSource = dt
            RptItemDetails.DataBind()
            ' The blanking runs after binding, so it overrides the label text bound from the data.
            ' Items that need batches keep their batch and expiry text.
            For i As Integer = 0 To RptItemDetails.Items.Count - 1
                If isBatchRqd = "N" Then
                    CType(RptItemDetails.Items(i).FindControl("lblbatchNo"), HtmlGenericControl).InnerText = " "
                    CType(RptItemDetails.Items(i).FindControl("lblExpDate"), HtmlGenericControl).InnerText = " "
                End If

            Next
            ' Saved in ViewState so it survives to later postbacks. btnDrawTable uses only its
            ' columns, not its rows.
            ViewState("ItemData") = dt
            Dim dtNil As DataTable
            ' Same store and item as the grid above. The same batch and expiry blanking is applied
            ' to these rows.
            dtNil = New PharmacyStoreBLL().GetNilQtyBatchesByItemCode(Session("StoreCounter").ToString.Trim, hidItemCode.Value)
            RptNilStock.DataSource = dtNil
            RptNilStock.DataBind()
            For i As Integer = 0 To RptNilStock.Items.Count - 1
                If isBatchRqd = "N" Then
                    CType(RptNilStock.Items(i).FindControl("lblbatchNo"), HtmlGenericControl).InnerText = " "
                    CType(RptNilStock.Items(i).FindControl("lblExpDate"), HtmlGenericControl).InnerText = " "
                End If

            Next

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares one data row of the working grid once it is bound; header, footer and separator
    ''' items are not processed. Each row triggers one GetSupplier call. Each "O" row adds two
    ''' history calls, and each row with hidFrom "DF" adds one GetTax call, so the cost grows with
    ''' the number of rows.
    ''' </summary>
    Protected Sub RptItemDetails_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptItemDetails.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then

                ' These hidden fields already hold the row's values here, because ItemDataBound
                ' fires after the item's own data binding.
                Dim type As String = CType(e.Item.FindControl("hidType"), HtmlInputHidden).Value
                Dim taxcode As String = CType(e.Item.FindControl("hidtaxcode"), HtmlInputHidden).Value
                Dim fromtype As String = CType(e.Item.FindControl("hidFrom"), HtmlInputHidden).Value
                ' The supplier list is fetched for the store with empty filters and bound to every
                ' row's dropdown.
                Dim dtSupplier As DataTable = New PharmacyStoreBLL().GetSupplier(Session("StoreCounter"), "", "")
                Dim ddlSupplier As DropDownList = CType(e.Item.FindControl("cmbSupplier"), DropDownList)
                If IsNothing(ddlSupplier) = False Then
                    ddlSupplier.DataSource = dtSupplier
                    ddlSupplier.DataTextField = "SUC_NAME"
                    ddlSupplier.DataValueField = "SU_CODE"
                    ddlSupplier.DataBind()
                    ' The supplier dropdown starts disabled for each row. Only "N" rows with
                    ' hidFrom "DF" enable it again below.
                    ddlSupplier.Enabled = False
                End If

                Dim ddlPurchaseType As DropDownList = CType(e.Item.FindControl("cmbPurType"), DropDownList)
                Dim ddlMRPType As DropDownList = CType(e.Item.FindControl("cmbMrpType"), DropDownList)

                ' Each editable field comes as a pair: a read-only cell (lbl...) and an input
                ' (txt... or cmbTax). The "DF" branch below hides the cell and shows the input.
                Dim tdBatchNo As HtmlGenericControl = CType(e.Item.FindControl("lblbatchNo"), HtmlGenericControl)
                Dim txtBatchNo As HtmlInputText = CType(e.Item.FindControl("txtBatchNo"), HtmlInputText)
                Dim tdExpDate As HtmlGenericControl = CType(e.Item.FindControl("lblExpDate"), HtmlGenericControl)
                Dim txtExpDate As HtmlInputText = CType(e.Item.FindControl("txtExpDate"), HtmlInputText)
                Dim tdPurRate As HtmlGenericControl = CType(e.Item.FindControl("lblPurRate"), HtmlGenericControl)
                Dim txtPurRate As HtmlInputText = CType(e.Item.FindControl("txtPurRate"), HtmlInputText)
                Dim tdMRPRate As HtmlGenericControl = CType(e.Item.FindControl("lblMrpRate"), HtmlGenericControl)
                Dim txtMrpRate As HtmlInputText = CType(e.Item.FindControl("txtMrpRate"), HtmlInputText)
                Dim tdOMrpRate As HtmlGenericControl = CType(e.Item.FindControl("lblOrgMrp"), HtmlGenericControl)
                Dim txtOMrpRate As HtmlInputText = CType(e.Item.FindControl("txtOrigMrp"), HtmlInputText)
                Dim tdTax As HtmlGenericControl = CType(e.Item.FindControl("lblTax"), HtmlGenericControl)
                Dim ddlTax As DropDownList = CType(e.Item.FindControl("cmbTax"), DropDownList)
                Dim trItemRow As HtmlTableRow = CType(e.Item.FindControl("trData"), HtmlTableRow)

                Dim imgstatus As HtmlImage = CType(e.Item.FindControl("imgverified"), HtmlImage)
                ' "O" rows are shown read-only: the dropdowns are set from hidden fields and then
                ' disabled.
                If type = "O" Then
                    Dim suCode As String = CType(e.Item.FindControl("hidsucode"), HtmlInputHidden).Value
                    Dim purType As String = CType(e.Item.FindControl("hidpurtype"), HtmlInputHidden).Value
                    Dim mrpType As String = CType(e.Item.FindControl("hidmrptype"), HtmlInputHidden).Value
                    ' SelectedValue is set only when the code exists in the supplier table,
                    ' because setting a DropDownList to a value it does not contain throws.
                    ' Unmatched rows keep the list's default selection.
                    If dtSupplier.Select("[SU_CODE]='" & suCode & "'").Count > 0 Then
                        ddlSupplier.SelectedValue = suCode
                    End If
                    ' Purchase type and MRP type are set without the membership check used for the
                    ' supplier.
                    ddlPurchaseType.SelectedValue = purType
                    ddlMRPType.SelectedValue = mrpType
                    ddlPurchaseType.Enabled = False
                    ddlMRPType.Enabled = False
                    ddlSupplier.Enabled = False

                    ' Window of txtAdjDays days ending today: a value of 30 gives a range from
                    ' today minus 30 days to today. The unary minus converts the trimmed text to a
                    ' number, so non-numeric text throws; the Catch logs it and leaves this row
                    ' without tint or mark.
                    Dim dtFromDate As DateTime = DateTime.Now.Date.AddDays(-txtAdjDays.Value.Trim)
                    Dim dtToDate As DateTime = DateTime.Now.Date
                    ' Both ends are passed to the history queries as dd/MM/yyyy strings.
                    Dim sFromDate As String = _genfun.GetDateString(dtFromDate, "dd/MM/yyyy")
                    Dim sToDate As String = _genfun.GetDateString(dtToDate, "dd/MM/yyyy")

                    Dim itemCode As String = CType(e.Item.FindControl("hidItem"), HtmlInputHidden).Value
                    Dim docNo As String = CType(e.Item.FindControl("hiddocno"), HtmlInputHidden).Value
                    Dim docType As String = CType(e.Item.FindControl("hiddoctype"), HtmlInputHidden).Value
                    Dim slNo As String = CType(e.Item.FindControl("hiditcslno"), HtmlInputHidden).Value
                    ' Adjustment history of the item within the window. The row is tinted when an
                    ' entry has the same document number, document type and serial number.
                    Dim dtStockAdjustment As DataTable = New PharmacyStoreBLL().GetStockAdjustmentHistory(Session("StoreCounter"), sFromDate, sToDate, itemCode)
                    If IsNothing(dtStockAdjustment) = False Then
                        If dtStockAdjustment.Rows.Count > 0 Then
                            Dim rows() = dtStockAdjustment.Select("[ITC_DOCNO]='" & docNo & "' AND [ITC_DOCTYPE]='" & docType & "' AND [ITC_SLNO]='" & slNo & "'")
                            If rows.Count > 0 Then
                                trItemRow.Style.Add("background-color", "rgba(92, 165, 47, 0.34)")
                            End If
                        Else
                            ' An empty history removes the tint. A history with rows but no match
                            ' leaves the style as it was.
                            trItemRow.Style.Remove("background-color")
                        End If
                    End If


                    ' Verification history is matched on the same three keys. It drives the row's
                    ' own verified image, which is hidden whenever there is no match, including
                    ' for an empty or Nothing table.
                    Dim dtVerified As DataTable = New PharmacyStoreBLL().GetStockVerifiedHistory(Session("StoreCounter"), sFromDate, sToDate, itemCode)
                    If IsNothing(dtVerified) = False Then
                        If dtVerified.Rows.Count > 0 Then
                            Dim rows() = dtVerified.Select("[ITC_DOCNO]='" & docNo & "' AND [ITC_DOCTYPE]='" & docType & "' AND [ITC_SLNO]='" & slNo & "'")
                            If rows.Count > 0 Then
                                imgstatus.Visible = True
                            Else
                                imgstatus.Visible = False
                            End If
                        Else
                            imgstatus.Visible = False
                        End If
                    Else
                        imgstatus.Visible = False
                    End If

                ElseIf type = "N" Then
                    ' "N" rows take their purchase and MRP types from their hidden fields in both
                    ' branches below.
                    ddlPurchaseType.SelectedValue = CType(e.Item.FindControl("hidpurtype"), HtmlInputHidden).Value
                    ddlMRPType.SelectedValue = CType(e.Item.FindControl("hidmrptype"), HtmlInputHidden).Value
                    ' "DF" rows, the blank row added by btnSetBatch, swap each read-only cell for
                    ' its input, so batch, expiry, rates, original MRP and tax become editable.
                    If fromtype = "DF" Then
                        tdBatchNo.Style.Add("display", "none")
                        txtBatchNo.Style.Remove("display")
                        tdExpDate.Style.Add("display", "none")
                        txtExpDate.Style.Remove("display")
                        tdPurRate.Style.Add("display", "none")
                        txtPurRate.Style.Remove("display")
                        tdMRPRate.Style.Add("display", "none")
                        txtMrpRate.Style.Remove("display")
                        tdOMrpRate.Style.Add("display", "none")
                        txtOMrpRate.Style.Remove("display")
                        tdTax.Style.Add("display", "none")
                        ddlTax.Style.Remove("display")
                        For Each shown In {txtBatchNo.Style, txtExpDate.Style, txtPurRate.Style, txtMrpRate.Style, txtOMrpRate.Style, ddlTax.Style} : shown.Value = shown.Value : Next ' Mono's Style.Remove keeps the old style attribute until the style is written anew
                        ' The tax list is bound per row with an empty filter, and the row's tax
                        ' code is selected only when it is present in that list.
                        Dim dtTax As DataTable = New PharmacyStoreBLL().GetTax("")
                        ddlTax.DataSource = dtTax
                        ddlTax.DataTextField = "txc_alias"
                        ddlTax.DataValueField = "TX_CODE"
                        ddlTax.DataBind()
                        If dtTax.Select("TX_CODE='" & taxcode & "'").Count > 0 Then
                            ddlTax.SelectedValue = taxcode
                        End If
                        ' This is the only case where the purchase type, MRP type and supplier
                        ' dropdowns are enabled.
                        ddlPurchaseType.Enabled = True
                        ddlMRPType.Enabled = True
                        ddlSupplier.Enabled = True
                        ' Same membership guard as for "O" rows before selecting the supplier.
                        If dtSupplier.Select("[SU_CODE]='" & CType(e.Item.FindControl("hidsucode"), HtmlInputHidden).Value & "'").Count > 0 Then ddlSupplier.SelectedValue = CType(e.Item.FindControl("hidsucode"), HtmlInputHidden).Value
                    Else
                        ' Other "N" rows, such as the nil-stock rows btnDrawTable adds with
                        ' hidFrom "NS", keep their read-only cells and locked dropdowns.
                        Dim suCode As String = CType(e.Item.FindControl("hidsucode"), HtmlInputHidden).Value
                        If dtSupplier.Select("[SU_CODE]='" & suCode & "'").Count > 0 Then
                            ddlSupplier.SelectedValue = suCode
                        End If
                        ddlPurchaseType.Enabled = False
                        ddlMRPType.Enabled = False
                        ddlSupplier.Enabled = False
                    End If

                End If

            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the grid from the database by rerunning btnSearch_ServerClick, then clears the
    ''' reason and hidfrom. btSave_Click calls it with Nothing arguments after a successful save.
    ''' </summary>
    Protected Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.ServerClick
        btnSearch_ServerClick(Nothing, Nothing)
        ClearControls()
    End Sub

    ''' <summary>
    ''' Clearing hidfrom means the next btnSetBatch click appends a blank row again.
    ''' </summary>
    Public Sub ClearControls()
        txtReason.Value = String.Empty
        hidfrom.Value = String.Empty
    End Sub

    ''' <summary>
    ''' Saves the grid. After ValidateData passes, each row with a non-blank physical stock becomes
    ''' one StockVerificationDto, and the whole list goes to SaveStockVerification in a single call;
    ''' rows with a blank physical stock are skipped. DTOs are built in three branches, matching
    ''' btnSetBatch and btnDrawTable: hidtype "O", hidFrom "DF", and every other row.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.ServerClick
        Try
            Dim bvalue As Boolean
            If ValidateData() Then
                ' Fresh batch table, read only to look up each row's PDN_BARCODE by document
                ' number, type and serial.
                Dim dtbatches As DataTable = New PharmacyStoreBLL().GetBatches(Session("StoreCounter"), hidItemCode.Value, "")

                Dim list As New List(Of StockVerificationDto)
                For index As Integer = 0 To RptItemDetails.Items.Count - 1
                    ' "O" rows take their rates and MRP from the cell text through Val. Val reads
                    ' the leading number and stops at the first character that cannot continue it,
                    ' so "12.5abc" gives 12.5.
                    If CType(RptItemDetails.Items(index).FindControl("hidtype"), HtmlInputHidden).Value.Trim = "O" Then
                        If CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value.Trim.Length > 0 Then
                            Dim objbo As New StockVerificationDto
                            With objbo
                                .ItcBatchNo = CType(RptItemDetails.Items(index).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim
                                _genfun.ConvertToDate(CType(RptItemDetails.Items(index).FindControl("hidexpdate"), HtmlInputHidden).Value, .ItdExpDate, "dd/MM/yyyy")
                                .ItnMrp = Val(CType(RptItemDetails.Items(index).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim)
                                .ItcMrpType = CType(RptItemDetails.Items(index).FindControl("hidmrptype"), HtmlInputHidden).Value
                                .ItnPRate = Val(CType(RptItemDetails.Items(index).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim)
                                .ItcPurType = CType(RptItemDetails.Items(index).FindControl("hidpurtype"), HtmlInputHidden).Value
                                .ItemCode = CType(RptItemDetails.Items(index).FindControl("hidItem"), HtmlInputHidden).Value
                                .ItnOriginalMrp = Val(CType(RptItemDetails.Items(index).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                                ' ItnQty and AdjQty are both taken from txtAdjQty.
                                .ItnQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                ' Physical stock is converted with CType to Decimal rather than
                                ' Val, so non-numeric text throws. The Catch then shows the save
                                ' warning and nothing is saved.
                                .PhysicalStock = CType(CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value, Decimal)
                                .ItcNew = "O"
                                .ItcDocNo = CType(RptItemDetails.Items(index).FindControl("hiddocno"), HtmlInputHidden).Value
                                .ItcSlNo = CType(RptItemDetails.Items(index).FindControl("hiditcslno"), HtmlInputHidden).Value
                                _genfun.ConvertToDate(CType(RptItemDetails.Items(index).FindControl("hiddocdate"), HtmlInputHidden).Value, .ItdDocDate, "dd/MM/yyyy")
                                .ItcDocType = CType(RptItemDetails.Items(index).FindControl("hiddoctype"), HtmlInputHidden).Value
                                ' The supplier comes from the dropdown, which
                                ' RptItemDetails_ItemDataBound set and locked for this row.
                                .SupplierCode = CType(RptItemDetails.Items(index).FindControl("cmbSupplier"), DropDownList).SelectedValue
                                .TaxCode = CType(RptItemDetails.Items(index).FindControl("hidtaxcode"), HtmlInputHidden).Value
                                ' ItcType comes from the row's hidAdjVal hidden field.
                                .ItcType = CType(RptItemDetails.Items(index).FindControl("hidAdjVal"), HtmlInputHidden).Value.Trim
                                .ItnPack = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnPack"), HtmlInputHidden).Value)
                                .ItnStrip = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnStrip"), HtmlInputHidden).Value)
                                .AdjQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                .From = CType(RptItemDetails.Items(index).FindControl("hidFrom"), HtmlInputHidden).Value
                                Dim rows() = dtbatches.Select("[ITC_DOCNO]='" & .ItcDocNo & "' AND [ITC_DOCTYPE]='" & .ItcDocType & "' AND [ITC_SLNO]='" & .ItcSlNo & "'")
                                ' When no batch row matches, or its barcode is DBNull, the barcode
                                ' falls back to Val(""), the same value the other branches use.
                                If rows.Count > 0 Then
                                    If IsDBNull(rows(0)("PDN_BARCODE")) = False Then
                                        .PdnBarCode = Val(rows(0)("PDN_BARCODE"))
                                    Else
                                        .PdnBarCode = Val("")
                                    End If
                                Else
                                    .PdnBarCode = Val("")
                                End If

                                .stcDesc = txtReason.Value.Trim
                                ' Store, head office code and user code all come from the session.
                                ' A missing entry throws on ToString and ends the save through the
                                ' Catch.
                                .StoreCode = Session("StoreCounter").ToString.Trim
                                .MhCode = Session("HoCode").ToString.Trim
                                .UserCode = Session("UserCode").ToString
                            End With
                            list.Add(objbo)
                        End If
                    ElseIf CType(RptItemDetails.Items(index).FindControl("hidFrom"), HtmlInputHidden).Value.Trim = "DF" Then ' New STock

                        ' "DF" rows take their values from the editable inputs instead of the
                        ' read-only cells.
                        If CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value.Trim.Length > 0 Then
                            Dim objbo As New StockVerificationDto
                            With objbo
                                .ItcBatchNo = CType(RptItemDetails.Items(index).FindControl("txtBatchNo"), HtmlInputText).Value.Trim
                                _genfun.ConvertToDate(CType(RptItemDetails.Items(index).FindControl("txtExpDate"), HtmlInputText).Value, .ItdExpDate, "dd/MM/yyyy")
                                ' One expiry before today ends the whole save before
                                ' SaveStockVerification is called, so rows already added to the
                                ' list are dropped and nothing is written. An expiry of today
                                ' passes.
                                If .ItdExpDate < DateTime.Now.Date Then
                                    _genfun.RunScript(Me, "ShowError('Warning','Exp Date Should not be less than Current date')", False)
                                    CType(RptItemDetails.Items(index).FindControl("txtExpDate"), HtmlInputText).Focus()
                                    Exit Sub
                                End If
                                ' MRP and purchase rate come from the typed inputs. MRP and
                                ' purchase type come from the dropdowns, which are enabled for
                                ' this row.
                                .ItnMrp = Val(CType(RptItemDetails.Items(index).FindControl("txtMrpRate"), HtmlInputText).Value.Trim)
                                .ItcMrpType = CType(RptItemDetails.Items(index).FindControl("cmbMrpType"), DropDownList).SelectedValue
                                .ItnPRate = Val(CType(RptItemDetails.Items(index).FindControl("txtPurRate"), HtmlInputText).Value.Trim)
                                .ItcPurType = CType(RptItemDetails.Items(index).FindControl("cmbPurType"), DropDownList).SelectedValue
                                .ItemCode = CType(RptItemDetails.Items(index).FindControl("hidItem"), HtmlInputHidden).Value
                                ' Original MRP is derived as MRP plus MRP × TXN_SALPER / 100 of
                                ' the selected tax. With MRP 100 and a TXN_SALPER of 12, TaxVal is
                                ' 12 and ItnOriginalMrp is 112; with no tax rows or no matching
                                ' code it equals MRP.
                                Dim dtTax As DataTable = New PharmacyStoreBLL().GetTax("")
                                Dim TaxPercent As Double = 0
                                Dim TaxVal As Double = 0
                                If dtTax.Rows.Count > 0 Then
                                    Dim TaxSelectedRow() As DataRow = dtTax.Select("TX_CODE='" & CType(RptItemDetails.Items(index).FindControl("cmbTax"), DropDownList).SelectedValue & "'")
                                    If TaxSelectedRow.Length > 0 Then
                                        ' Narrows the tax table to the matching rows, so Rows(0)
                                        ' below is the selected tax.
                                        dtTax = (dtTax.Select("TX_CODE='" & CType(RptItemDetails.Items(index).FindControl("cmbTax"), DropDownList).SelectedValue & "'")).CopyToDataTable
                                        TaxPercent = dtTax.Rows(0)("TXN_SALPER")
                                        TaxVal = (.ItnMrp * TaxPercent) / 100
                                        .ItnOriginalMrp = .ItnMrp + TaxVal
                                    Else
                                        .ItnOriginalMrp = .ItnMrp
                                    End If
                                Else
                                    .ItnOriginalMrp = .ItnMrp
                                End If
                                .ItnQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                .PhysicalStock = CType(CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value, Decimal)
                                .ItcNew = "N"
                                ' Document keys come from the row's hidden fields, which
                                ' btnSetBatch filled with an empty document number, type "A" and
                                ' serial "001".
                                .ItcDocNo = CType(RptItemDetails.Items(index).FindControl("hiddocno"), HtmlInputHidden).Value
                                .ItcSlNo = CType(RptItemDetails.Items(index).FindControl("hiditcslno"), HtmlInputHidden).Value
                                _genfun.ConvertToDate(CType(RptItemDetails.Items(index).FindControl("hiddocdate"), HtmlInputHidden).Value, .ItdDocDate, "dd/MM/yyyy")
                                .ItcDocType = CType(RptItemDetails.Items(index).FindControl("hiddoctype"), HtmlInputHidden).Value
                                .SupplierCode = CType(RptItemDetails.Items(index).FindControl("cmbSupplier"), DropDownList).SelectedValue
                                .TaxCode = CType(RptItemDetails.Items(index).FindControl("cmbTax"), DropDownList).SelectedValue
                                .ItcType = CType(RptItemDetails.Items(index).FindControl("hidAdjVal"), HtmlInputHidden).Value.Trim
                                .ItnPack = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnPack"), HtmlInputHidden).Value)
                                .ItnStrip = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnStrip"), HtmlInputHidden).Value)
                                ' No barcode lookup is done for these rows.
                                .PdnBarCode = Val("")
                                .stcDesc = txtReason.Value.Trim
                                .StoreCode = Session("StoreCounter").ToString.Trim
                                .MhCode = Session("HoCode").ToString.Trim
                                .UserCode = Session("UserCode").ToString
                                .AdjQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                .From = CType(RptItemDetails.Items(index).FindControl("hidFrom"), HtmlInputHidden).Value
                                ' The Add sits inside the With block here, but it adds the
                                ' finished DTO the same way as the other branches.
                                list.Add(objbo)
                            End With
                        End If


                    Else
                        ' All other rows, e.g. nil-stock rows with hidFrom "NS", keep their
                        ' read-only values but are saved with ItcNew "N".
                        If CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value.Trim.Length > 0 Then

                            Dim objbo As New StockVerificationDto
                            With objbo
                                .ItcBatchNo = CType(RptItemDetails.Items(index).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim
                                _genfun.ConvertToDate(CType(RptItemDetails.Items(index).FindControl("hidexpdate"), HtmlInputHidden).Value, .ItdExpDate, "dd/MM/yyyy")
                                .ItnMrp = Val(CType(RptItemDetails.Items(index).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim)
                                .ItcMrpType = CType(RptItemDetails.Items(index).FindControl("hidmrptype"), HtmlInputHidden).Value
                                .ItnPRate = Val(CType(RptItemDetails.Items(index).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim)
                                .ItcPurType = CType(RptItemDetails.Items(index).FindControl("hidpurtype"), HtmlInputHidden).Value
                                .ItemCode = CType(RptItemDetails.Items(index).FindControl("hidItem"), HtmlInputHidden).Value
                                .ItnOriginalMrp = Val(CType(RptItemDetails.Items(index).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                                .ItnQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                .PhysicalStock = CType(CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value, Decimal)
                                .ItcNew = "N"
                                ' The row's own document keys are replaced with an empty number,
                                ' serial "001", today's date and type "A". The barcode lookup
                                ' below uses these replaced keys.
                                .ItcDocNo = ""
                                .ItcSlNo = "001"
                                .ItdDocDate = DateTime.Now.Date
                                .ItcDocType = "A"
                                .SupplierCode = CType(RptItemDetails.Items(index).FindControl("cmbSupplier"), DropDownList).SelectedValue
                                .TaxCode = CType(RptItemDetails.Items(index).FindControl("hidtaxcode"), HtmlInputHidden).Value
                                .ItcType = CType(RptItemDetails.Items(index).FindControl("hidAdjVal"), HtmlInputHidden).Value.Trim
                                .ItnPack = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnPack"), HtmlInputHidden).Value)
                                .ItnStrip = CInt(CType(RptItemDetails.Items(index).FindControl("hidItnStrip"), HtmlInputHidden).Value)
                                .AdjQty = Val(CType(RptItemDetails.Items(index).FindControl("txtAdjQty"), HtmlInputText).Value)
                                .From = CType(RptItemDetails.Items(index).FindControl("hidFrom"), HtmlInputHidden).Value

                                Dim rows() = dtbatches.Select("[ITC_DOCNO]='" & .ItcDocNo & "' AND [ITC_DOCTYPE]='" & .ItcDocType & "' AND [ITC_SLNO]='" & .ItcSlNo & "'")
                                If rows.Count > 0 Then
                                    If IsDBNull(rows(0)("PDN_BARCODE")) = False Then
                                        .PdnBarCode = Val(rows(0)("PDN_BARCODE"))
                                    Else
                                        .PdnBarCode = Val("")
                                    End If
                                Else
                                    .PdnBarCode = Val("")
                                End If

                                .stcDesc = txtReason.Value.Trim
                                .StoreCode = Session("StoreCounter").ToString.Trim
                                .MhCode = Session("HoCode").ToString.Trim
                                .UserCode = Session("UserCode").ToString
                            End With
                            list.Add(objbo)
                        End If
                    End If

                Next

                ' A single call saves all rows, and its Boolean result chooses the message.
                bvalue = New PharmacyStoreBLL().SaveStockVerification(list)
                If bvalue = True Then
                    _genfun.RunScript(Me, "ShowError('Info','Data Saved Successfully')", False)
                    ' On success the grid is reloaded from the database and the reason is cleared.
                    btnReset_Click(Nothing, Nothing)
                Else
                    _genfun.RunScript(Me, "ShowError('Warning','Error on Saving')", False)
                    ' On failure the grid is redrawn from the posted values without a new blank
                    ' row, so the user's entries stay on screen.
                    hidfrom.Value = "D"
                    btnSetBatch_ServerClick(Nothing, Nothing)

                End If

            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any exception while building or saving, including a bad physical stock value, ends
            ' here with the same warning as a failed save. This path does not redraw the grid.
            _genfun.RunScript(Me, "ShowError('Warning','Error on Saving')", False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every grid row back into a fresh table and rebinds, appending a blank editable row
    ''' unless hidfrom is "D". A user click adds a row; ValidateData and a failed btSave_Click call
    ''' it with hidfrom "D" only to redraw the grid with the posted entries intact. Afterwards
    ''' ViewState("ItemData") holds this table and hidfrom is cleared.
    ''' </summary>
    Protected Sub btnSetBatch_ServerClick(sender As Object, e As EventArgs) Handles btnSetBatch.ServerClick
        Try
            If hidItemCode.Value.Trim.Length = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Select Any Item');", False)
                txtItemName.Focus()
                Exit Sub
            End If
            ' Columns are added by name only, so each is a String column and dates and numbers are
            ' stored as text. The layout follows the batch table, with ADJVAL, PHYQTY, SFROM and
            ' ITC_DESC added.
            Dim dt As New DataTable
            Dim dr As DataRow
            dt.Columns.Add("ITC_BATCHNO")
            dt.Columns.Add("ITD_EXPDATE")
            dt.Columns.Add("ITC_MRPTYPE")
            dt.Columns.Add("ITN_MRP")
            dt.Columns.Add("ITN_STRIP")
            dt.Columns.Add("ITN_PACK")
            dt.Columns.Add("TX_CODE")
            dt.Columns.Add("TXN_SALPER")
            dt.Columns.Add("TXN_PURPER")
            dt.Columns.Add("ITC_DOCNO")
            dt.Columns.Add("ITD_DOCDT")
            dt.Columns.Add("ITC_DOCTYPE")
            dt.Columns.Add("ITC_SLNO")
            dt.Columns.Add("ITN_PRATE")
            dt.Columns.Add("ITC_PURTYPE")
            dt.Columns.Add("SU_CODE")
            dt.Columns.Add("IT_CODE")
            dt.Columns.Add("ITN_QTY")
            dt.Columns.Add("ITN_ORIGINALMRP")
            dt.Columns.Add("PDN_BARCODE")
            dt.Columns.Add("st_code")
            dt.Columns.Add("TXC_DESC")
            dt.Columns.Add("TXC_ALIAS")
            dt.Columns.Add("Type")
            dt.Columns.Add("ADJTYPE")
            dt.Columns.Add("ADJQTY")
            dt.Columns.Add("ADJVAL")
            dt.Columns.Add("PHYQTY")
            dt.Columns.Add("SFROM")
            dt.Columns.Add("ITC_DESC")
            ' Needed both for the blank row's batch defaults and for the blanking loop after
            ' binding.
            isBatchRqd = New PharmacyStoreBLL().GetIsBatchRequired(hidItemCode.Value)
            With RptItemDetails
                For i As Integer = 0 To RptItemDetails.Items.Count - 1
                    dr = dt.NewRow
                    ' "O" rows take their values from hidden fields and read-only cells, and their
                    ' MRP type, purchase type and supplier from the locked dropdowns.
                    If CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value = "O" Then
                        dr("ITC_BATCHNO") = CType(RptItemDetails.Items(i).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim
                        Dim itdExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hidexpdate"), HtmlInputHidden).Value, itdExpDate, "dd/MM/yyyy")
                        dr("ITD_EXPDATE") = itdExpDate
                        dr("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        dr("ITN_MRP") = CType(.Items(i).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        dr("ITD_DOCDT") = itdDocdate
                        dr("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        dr("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        dr("ITN_PRATE") = CType(.Items(i).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        dr("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        dr("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        ' ITN_QTY carries the on-hand quantity shown in lblQoh, so the rebound row
                        ' shows the same figure.
                        dr("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim

                        ' Empty original MRP text is stored as "0.00"; otherwise the Val of the
                        ' text is stored.
                        If CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim <> "" Then
                            dr("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                        Else
                            dr("ITN_ORIGINALMRP") = "0.00"
                        End If

                        dr("TXC_ALIAS") = CType(.Items(i).FindControl("lblTax"), HtmlGenericControl).InnerText.Trim
                        dr("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        dr("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        dr("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        dr("TX_CODE") = CType(.Items(i).FindControl("hidtaxcode"), HtmlInputHidden).Value
                        dr("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        dr("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        dr("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        ' PHYQTY and ADJQTY keep what the user typed, so the counts reappear after
                        ' the rebind.
                        dr("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        dr("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value
                        dt.Rows.Add(dr)
                    ElseIf CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value = "DF" Then
                        ' "DF" rows take their values from the inputs the user edits, and the tax
                        ' alias and code from the tax dropdown.
                        dr("ITC_BATCHNO") = CType(.Items(i).FindControl("txtBatchNo"), HtmlInputText).Value
                        Dim itdExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("txtExpDate"), HtmlInputText).Value, itdExpDate, "dd/MM/yyyy")
                        dr("ITD_EXPDATE") = itdExpDate
                        dr("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        dr("ITN_MRP") = CType(.Items(i).FindControl("txtMrpRate"), HtmlInputText).Value.Trim
                        dr("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        dr("ITD_DOCDT") = itdDocdate
                        dr("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        dr("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        dr("ITN_PRATE") = CType(.Items(i).FindControl("txtPurRate"), HtmlInputText).Value.Trim
                        dr("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        dr("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        dr("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        dr("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim

                        If CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim <> "" Then

                            dr("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                        Else
                            dr("ITN_ORIGINALMRP") = "0.00"
                        End If
                        dr("TXC_ALIAS") = CType(.Items(i).FindControl("cmbTax"), DropDownList).SelectedItem.Text.Trim
                        dr("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        dr("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        dr("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        dr("TX_CODE") = CType(.Items(i).FindControl("cmbTax"), DropDownList).SelectedValue
                        dr("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        dr("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        dr("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        dr("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        dr("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value
                        dt.Rows.Add(dr)

                    Else

                        ' Remaining rows, e.g. nil-stock rows, keep their read-only values as in
                        ' the "O" branch.
                        dr("ITC_BATCHNO") = CType(RptItemDetails.Items(i).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim
                        Dim itdExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hidexpdate"), HtmlInputHidden).Value, itdExpDate, "dd/MM/yyyy")
                        dr("ITD_EXPDATE") = itdExpDate
                        dr("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        dr("ITN_MRP") = CType(.Items(i).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        dr("ITD_DOCDT") = itdDocdate
                        dr("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        dr("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        dr("ITN_PRATE") = CType(.Items(i).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        dr("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        dr("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        dr("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim
                        If CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim <> "" Then
                            dr("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                        Else
                            dr("ITN_ORIGINALMRP") = "0.00"
                        End If
                        dr("TXC_ALIAS") = CType(.Items(i).FindControl("lblTax"), HtmlGenericControl).InnerText.Trim
                        dr("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        dr("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        dr("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        dr("TX_CODE") = CType(.Items(i).FindControl("hidtaxcode"), HtmlInputHidden).Value
                        dr("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        dr("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        dr("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        dr("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        dr("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value
                        dt.Rows.Add(dr)

                    End If
                Next
            End With

            ' "D" skips the blank row, leaving the grid exactly as posted.
            If hidfrom.Value = "D" Then
            Else
                dr = dt.NewRow
                ' Item defaults for the blank row. When no row comes back, MRP type and purchase
                ' type fall back to "N" and the rates to "0".
                Dim dtbatchnew As DataTable = New PharmacyStoreBLL().GetItemDetailsByItCode(hidItemCode.Value)
                Dim todayDate As Date = Today
                ' For items without batches, the batch number is generated from the item code and
                ' the expiry set 30 years ahead; item code "X123" gives batch "BX123". Batch items
                ' start with an empty batch and today's expiry, which btSave_Click's check accepts
                ' because it refuses only dates before today.
                If isBatchRqd = "N" Then
                    dr("ITC_BATCHNO") = "B" & hidItemCode.Value
                    dr("ITD_EXPDATE") = todayDate.AddYears(30)
                Else
                    dr("ITC_BATCHNO") = ""
                    dr("ITD_EXPDATE") = todayDate
                End If

                dr("ITC_MRPTYPE") = If(dtbatchnew.Rows.Count > 0, dtbatchnew.Rows(0)("ITC_MRPTYPE"), "N")
                dr("ITN_MRP") = If(dtbatchnew.Rows.Count > 0, dtbatchnew.Rows(0)("ITN_MRP"), "0")
                dr("ITC_DOCNO") = ""
                dr("ITD_DOCDT") = DateTime.Now.Date
                ' The same document type "A" and serial "001" that btSave_Click's "DF" branch
                ' sends for this row.
                dr("ITC_DOCTYPE") = "A"
                dr("ITC_SLNO") = "001"
                dr("ITN_PRATE") = If(dtbatchnew.Rows.Count > 0, dtbatchnew.Rows(0)("ITN_LPRATE"), "0")
                dr("ITC_PURTYPE") = If(dtbatchnew.Rows.Count > 0, dtbatchnew.Rows(0)("ITC_PURTYPE"), "N")
                dr("SU_CODE") = ""
                dr("IT_CODE") = hidItemCode.Value
                dr("ITN_QTY") = "0.0"
                dr("ITN_ORIGINALMRP") = "0.00"
                dr("TXC_ALIAS") = ""
                ' Type "N" together with SFROM "DF" makes RptItemDetails_ItemDataBound turn this
                ' row's cells into inputs and btSave_Click read those inputs.
                dr("Type") = "N"
                dr("ADJTYPE") = ""
                dr("ADJQTY") = ""

                dr("ADJVAL") = ""
                dr("TX_CODE") = If(dtbatchnew.Rows.Count > 0, dtbatchnew.Rows(0)("TX_CODE"), "")
                ' Strip and pack start at 1, so the CInt conversions in btSave_Click get a number
                ' for this row.
                dr("ITN_STRIP") = "1"
                dr("ITN_PACK") = "1"
                dr("PHYQTY") = ""
                dr("SFROM") = "DF"
                dt.Rows.Add(dr)
            End If

            ' Rebinding fires RptItemDetails_ItemDataBound for every row again.
            RptItemDetails.DataSource = dt
            RptItemDetails.DataBind()
            For i As Integer = 0 To RptItemDetails.Items.Count - 1
                If isBatchRqd = "N" Then
                    CType(RptItemDetails.Items(i).FindControl("lblbatchNo"), HtmlGenericControl).InnerText = " "
                    CType(RptItemDetails.Items(i).FindControl("lblExpDate"), HtmlGenericControl).InnerText = " "
                    ' For items without batches, the batch and expiry inputs are both disabled and
                    ' not rendered.
                    CType(RptItemDetails.Items(i).FindControl("txtBatchNo"), HtmlInputText).Disabled = True
                    CType(RptItemDetails.Items(i).FindControl("txtExpDate"), HtmlInputText).Disabled = True
                    CType(RptItemDetails.Items(i).FindControl("txtBatchNo"), HtmlInputText).Visible = False
                    CType(RptItemDetails.Items(i).FindControl("txtExpDate"), HtmlInputText).Visible = False
                End If
                ' Focus is set per row; each call replaces the one before, so the last row's
                ' physical stock box ends up focused.
                CType(RptItemDetails.Items(i).FindControl("txtPhyStock"), HtmlInputText).Focus()
            Next
            ' Replaces the stored table, so a later btnDrawTable clones this layout, which
            ' includes ITC_DESC.
            ViewState("ItemData") = dt
            ' Cleared so the next click appends a blank row again.
            hidfrom.Value = ""
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the ticked nil-stock batches into the working grid. It builds a table of the selected
    ''' rows and copies the current grid into a clone of ViewState("ItemData"). It then imports each
    ''' selected row that is not already in the grid, matched by document number, type and serial,
    ''' and rebinds.
    ''' </summary>
    Protected Sub btnDrawTable_ServerClick(sender As Object, e As EventArgs) Handles btnDrawTable.ServerClick
        Try

            Dim dt As New DataTable

            Dim dr As DataRow
            Dim dtNew As DataTable
            Dim drFinal As DataRow
            ' Same String-column layout as btnSetBatch, but without ADJVAL, PHYQTY and ITC_DESC.
            dt.Columns.Add("ITC_BATCHNO")
            dt.Columns.Add("ITD_EXPDATE")
            dt.Columns.Add("ITC_MRPTYPE")
            dt.Columns.Add("ITN_MRP")
            dt.Columns.Add("ITN_STRIP")
            dt.Columns.Add("ITN_PACK")
            dt.Columns.Add("TX_CODE")
            dt.Columns.Add("TXN_SALPER")
            dt.Columns.Add("TXN_PURPER")
            dt.Columns.Add("ITC_DOCNO")
            dt.Columns.Add("ITD_DOCDT")
            dt.Columns.Add("ITC_DOCTYPE")
            dt.Columns.Add("ITC_SLNO")
            dt.Columns.Add("ITN_PRATE")
            dt.Columns.Add("ITC_PURTYPE")
            dt.Columns.Add("SU_CODE")
            dt.Columns.Add("IT_CODE")
            dt.Columns.Add("ITN_QTY")
            dt.Columns.Add("ITN_ORIGINALMRP")
            dt.Columns.Add("PDN_BARCODE")
            dt.Columns.Add("st_code")
            dt.Columns.Add("TXC_DESC")
            dt.Columns.Add("TXC_ALIAS")
            dt.Columns.Add("Type")
            dt.Columns.Add("ADJTYPE")
            dt.Columns.Add("ADJQTY")
            dt.Columns.Add("SFROM")

            ' Checked after the columns are built but before any rows are read. With no item the
            ' grid is not rebound.
            If hidItemCode.Value.Trim.Length = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Select Any Item');", False)
                txtItemName.Focus()
                Exit Sub
            End If
            isBatchRqd = New PharmacyStoreBLL().GetIsBatchRequired(hidItemCode.Value)
            With RptNilStock
                For i As Integer = 0 To RptNilStock.Items.Count - 1
                    If CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked Then
                        dr = dt.NewRow

                        ' Values come from the nil-stock row's hidden fields and read-only cells;
                        ' unticked rows are skipped.
                        dr("ITC_BATCHNO") = CType(.Items(i).FindControl("hidBatchNo"), HtmlInputHidden).Value

                        Dim dtExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hidexpdate"), HtmlInputHidden).Value, dtExpDate, "dd/MM/yyyy")
                        dr("ITD_EXPDATE") = dtExpDate

                        dr("ITC_MRPTYPE") = CType(.Items(i).FindControl("hidmrptype"), HtmlInputHidden).Value
                        dr("ITN_MRP") = CType(.Items(i).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        dr("ITD_DOCDT") = itdDocdate
                        dr("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        dr("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        dr("ITN_PRATE") = CType(.Items(i).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim
                        dr("ITC_PURTYPE") = CType(.Items(i).FindControl("hidpurtype"), HtmlInputHidden).Value
                        dr("SU_CODE") = CType(.Items(i).FindControl("hidsucode"), HtmlInputHidden).Value
                        dr("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        dr("TX_CODE") = CType(.Items(i).FindControl("hidtaxcode"), HtmlInputHidden).Value
                        dr("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        dr("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        ' Selected batches enter the grid as "N" rows with quantity "0.0" and
                        ' SFROM "NS". RptItemDetails_ItemDataBound therefore keeps their cells
                        ' read-only, and btSave_Click saves them through its last branch.
                        dr("Type") = "N"
                        dr("ITN_QTY") = "0.0"
                        dr("ITN_ORIGINALMRP") = "0.0"
                        ' ST_CODE is set here by name, although the column was added as "st_code".
                        dr("ST_CODE") = Session("StoreCounter").ToString.Trim
                        dr("TXC_DESC") = ""
                        dr("SFROM") = "NS"
                        ' The tax table is fetched once per ticked row to find the alias for the
                        ' row's tax code. An unknown code gives an empty alias.
                        Dim dtTax As DataTable = New PharmacyStoreBLL().GetTax("")
                        Dim rows() = dtTax.Select("TX_CODE='" & dr("TX_CODE") & "'")
                        If rows.Count > 0 Then
                            dr("TXC_ALIAS") = rows(0)("TXC_ALIAS")
                        Else
                            dr("TXC_ALIAS") = ""
                        End If
                        dt.Rows.Add(dr)
                    End If
                Next
            End With

            ' Clone copies only the columns of the stored table, no rows. ViewState("ItemData")
            ' must have been set earlier by btnSearch or btnSetBatch; when it is Nothing the call
            ' throws, and the Catch logs it without changing the grid.
            dtNew = CType(ViewState("ItemData"), DataTable).Clone()
            ' The grid rows copied below never set ITC_DESC, so the column is made to accept nulls
            ' before they are added.
            dtNew.Columns("ITC_DESC").AllowDBNull = True


            With RptItemDetails
                For i As Integer = 0 To RptItemDetails.Items.Count - 1
                    ' Each grid row is copied back using the same three branches as btnSetBatch,
                    ' plus ST_CODE from the session and an empty TXC_DESC.
                    drFinal = dtNew.NewRow

                    If CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value = "O" Then


                        drFinal("ITC_BATCHNO") = CType(RptItemDetails.Items(i).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim
                        Dim dtExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hidexpdate"), HtmlInputHidden).Value, dtExpDate, "dd/MM/yyyy")
                        drFinal("ITD_EXPDATE") = dtExpDate
                        drFinal("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        drFinal("ITN_MRP") = CType(.Items(i).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        drFinal("ITD_DOCDT") = itdDocdate
                        drFinal("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        drFinal("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        drFinal("ITN_PRATE") = CType(.Items(i).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        drFinal("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        drFinal("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        drFinal("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                        drFinal("TXC_ALIAS") = CType(.Items(i).FindControl("lblTax"), HtmlGenericControl).InnerText.Trim
                        drFinal("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        drFinal("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        drFinal("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        drFinal("TX_CODE") = CType(.Items(i).FindControl("hidtaxcode"), HtmlInputHidden).Value
                        drFinal("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        drFinal("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        drFinal("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        drFinal("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        ' The session value is stored as it is, without the ToString and Trim used
                        ' for the selected rows.
                        drFinal("ST_CODE") = Session("StoreCounter")
                        drFinal("TXC_DESC") = ""
                        drFinal("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value

                        dtNew.Rows.Add(drFinal)

                    ElseIf CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value = "DF" Then
                        ' "DF" rows take the batch, expiry, rates and tax from their editable
                        ' inputs, as in btnSetBatch.
                        drFinal("ITC_BATCHNO") = CType(.Items(i).FindControl("txtBatchNo"), HtmlInputText).Value
                        Dim dtExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("txtExpDate"), HtmlInputText).Value, dtExpDate, "dd/MM/yyyy")
                        drFinal("ITD_EXPDATE") = dtExpDate
                        drFinal("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        drFinal("ITN_MRP") = CType(.Items(i).FindControl("txtMrpRate"), HtmlInputText).Value.Trim
                        drFinal("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        drFinal("ITD_DOCDT") = itdDocdate
                        drFinal("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        drFinal("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        drFinal("ITN_PRATE") = CType(.Items(i).FindControl("txtPurRate"), HtmlInputText).Value.Trim
                        drFinal("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        drFinal("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        drFinal("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        drFinal("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim
                        ' For "DF" rows the original MRP comes from the txtOrigMrp input rather
                        ' than the read-only cell.
                        drFinal("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("txtOrigMrp"), HtmlInputText).Value.Trim)
                        drFinal("TXC_ALIAS") = CType(.Items(i).FindControl("cmbTax"), DropDownList).SelectedItem.Text.Trim
                        drFinal("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        drFinal("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        drFinal("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        drFinal("TX_CODE") = CType(.Items(i).FindControl("cmbTax"), DropDownList).SelectedValue
                        drFinal("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        drFinal("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        drFinal("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        drFinal("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        drFinal("ST_CODE") = Session("StoreCounter")
                        drFinal("TXC_DESC") = ""
                        drFinal("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value
                        dtNew.Rows.Add(drFinal)

                    Else
                        ' Remaining rows, including nil-stock rows added by an earlier click, keep
                        ' their read-only values.
                        drFinal("ITC_BATCHNO") = CType(RptItemDetails.Items(i).FindControl("hidbatchNo"), HtmlInputHidden).Value.Trim

                        Dim dtExpDate As Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hidexpdate"), HtmlInputHidden).Value, dtExpDate, "dd/MM/yyyy")
                        drFinal("ITD_EXPDATE") = dtExpDate

                        drFinal("ITC_MRPTYPE") = CType(.Items(i).FindControl("cmbMrpType"), DropDownList).SelectedValue
                        drFinal("ITN_MRP") = CType(.Items(i).FindControl("lblMrpRate"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITC_DOCNO") = CType(.Items(i).FindControl("hiddocno"), HtmlInputHidden).Value
                        Dim itdDocdate As New Date
                        _genfun.ConvertToDate(CType(.Items(i).FindControl("hiddocdate"), HtmlInputHidden).Value, itdDocdate, "dd/MM/yyyy")
                        drFinal("ITD_DOCDT") = itdDocdate
                        drFinal("ITC_DOCTYPE") = CType(.Items(i).FindControl("hiddoctype"), HtmlInputHidden).Value
                        drFinal("ITC_SLNO") = CType(.Items(i).FindControl("hiditcslno"), HtmlInputHidden).Value
                        drFinal("ITN_PRATE") = CType(.Items(i).FindControl("lblPurRate"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITC_PURTYPE") = CType(.Items(i).FindControl("cmbPurType"), DropDownList).SelectedValue
                        drFinal("SU_CODE") = CType(.Items(i).FindControl("cmbSupplier"), DropDownList).SelectedValue
                        drFinal("IT_CODE") = CType(.Items(i).FindControl("hidItem"), HtmlInputHidden).Value
                        drFinal("ITN_QTY") = CType(.Items(i).FindControl("lblQoh"), HtmlGenericControl).InnerText.Trim
                        drFinal("ITN_ORIGINALMRP") = Val(CType(.Items(i).FindControl("lblOrgMrp"), HtmlGenericControl).InnerText.Trim)
                        drFinal("TXC_ALIAS") = CType(.Items(i).FindControl("lblTax"), HtmlGenericControl).InnerText.Trim
                        drFinal("Type") = CType(.Items(i).FindControl("hidType"), HtmlInputHidden).Value
                        drFinal("ADJTYPE") = CType(.Items(i).FindControl("hidAdjType"), HtmlInputHidden).Value.Trim
                        drFinal("ADJQTY") = CType(.Items(i).FindControl("txtAdjQty"), HtmlInputText).Value
                        drFinal("TX_CODE") = CType(.Items(i).FindControl("hidtaxcode"), HtmlInputHidden).Value
                        drFinal("ITN_STRIP") = CType(.Items(i).FindControl("hidItnStrip"), HtmlInputHidden).Value
                        drFinal("ITN_PACK") = CType(.Items(i).FindControl("hidItnPack"), HtmlInputHidden).Value
                        drFinal("ADJVAL") = CType(.Items(i).FindControl("hidAdjVal"), HtmlInputHidden).Value
                        drFinal("PHYQTY") = CType(.Items(i).FindControl("txtPhyStock"), HtmlInputText).Value
                        drFinal("ST_CODE") = Session("StoreCounter")
                        drFinal("TXC_DESC") = ""
                        drFinal("SFROM") = CType(.Items(i).FindControl("hidFrom"), HtmlInputHidden).Value
                        dtNew.Rows.Add(drFinal)
                    End If
                Next
            End With

            ' ToTable(True) drops exact duplicate rows from the selection before the merge.
            Dim view As New DataView(dt)
            Dim dtDistinct As DataTable = view.ToTable(True)
            For Each row As DataRow In dtDistinct.Rows
                ' A selected batch is imported only when no grid row has the same document number,
                ' type and serial, so ticking a batch that is already in the grid does not add it
                ' twice.
                If dtNew.Select("[ITC_DOCNO]='" & row("ITC_DOCNO") & "' AND [ITC_DOCTYPE]='" & row("ITC_DOCTYPE") & "' AND [ITC_SLNO]='" & row("ITC_SLNO") & "'").Count = 0 Then dtNew.ImportRow(row)

            Next
            ' Unlike btnSetBatch, this handler does not overwrite ViewState("ItemData"), so the
            ' stored layout stays the one saved earlier.
            RptItemDetails.DataSource = dtNew
            RptItemDetails.DataBind()
            For i As Integer = 0 To RptItemDetails.Items.Count - 1
                If isBatchRqd = "N" Then
                    CType(RptItemDetails.Items(i).FindControl("lblbatchNo"), HtmlGenericControl).InnerText = " "
                    CType(RptItemDetails.Items(i).FindControl("lblExpDate"), HtmlGenericControl).InnerText = " "
                End If
                ' Same focus behaviour as in btnSetBatch: the last row's box ends up focused.
                CType(RptItemDetails.Items(i).FindControl("txtPhyStock"), HtmlInputText).Focus()
            Next
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the checks in order, and the first failure shows a warning and returns False. The order
    ''' is: an item selected, a reason entered, then each row's MRP, then at least one physical
    ''' stock entered. An exception is logged and also returns False.
    ''' </summary>
    Public Function ValidateData() As Boolean
        Try
            If hidItemCode.Value.Trim.Length = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Select Any Item');", False)
                txtItemName.Focus()
                Return False
            End If

            If txtReason.Value.Trim.Length = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Enter Reason');", False)
                ' Only the missing-reason check redraws the grid through btnSetBatch with hidfrom
                ' "D". The other failures leave the repeater as posted.
                hidfrom.Value = "D"
                btnSetBatch_ServerClick(Nothing, Nothing)
                txtReason.Focus()
                Return False
            End If

            Dim rowcount As New ArrayList

            ' Counts rows with a blank physical stock in the same pass as the MRP check.
            For index = 0 To RptItemDetails.Items.Count - 1
                If CType(RptItemDetails.Items(index).FindControl("txtPhyStock"), HtmlInputText).Value.Trim.Length = 0 Then
                    rowcount.Add("1")
                End If
                ' Applies to every row whose hidtype is not "O", including nil-stock rows. An MRP
                ' of 0 or less, or text without a leading positive number, fails.
                If Val(CType(RptItemDetails.Items(index).FindControl("txtMrpRate"), HtmlInputText).Value) <= 0 And CType(RptItemDetails.Items(index).FindControl("hidtype"), HtmlInputHidden).Value.Trim <> "O" Then
                    _genfun.RunScript(Me, "ShowError('Warning','MRP Cannot be zero');", False)
                    CType(RptItemDetails.Items(index).FindControl("txtMrpRate"), HtmlInputText).Focus()
                    Return False
                End If
            Next

            ' Fails when every row is blank, and also when the grid is empty, since zero blank
            ' rows then equals zero items.
            If rowcount.Count = RptItemDetails.Items.Count Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Enter Stock');", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows or hides the add-batch button in the browser. Only "N" hides it; any other value,
    ''' including an unset flag, shows it. Page_Load calls it on every request.
    ''' </summary>
    Public Sub checkBatchRequired()
        If hidBatchRequired.Value = "N" Then
            _genfun.RunScript(Me, "$('#btnAddBatch').hide();", True)
        Else
            _genfun.RunScript(Me, "$('#btnAddBatch').show();", True)
        End If
    End Sub
End Class
