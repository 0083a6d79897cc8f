Imports System.IO
Imports Xunit

''' <summary>The page's server jobs, each as a user runs it: through the page's own postbacks.</summary>
Public Class ServerJobTests

    ''' <summary>A store with item code (batches kept) in two batches of one document and one nil-stock batch.</summary>
    Private Shared Function OpenWithBatches(ByVal store As String, ByVal item As String) As SiteClient
        Db.Store(store)
        Db.Item(item, "Test Item " & item)
        Db.Batch(store, item, "D1", "001", "BA", 5)
        Db.Batch(store, item, "D1", "002", "BB", 8)
        ' BN, with nothing in stock, is the batch the tests expect in RptNilStock. BA and BB share
        ' document D1 and differ only in serial.
        Db.Batch(store, item, "D2", "001", "BN", 0)
        Dim client As New SiteClient(store)
        client.GetPage()
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", item}})
        Return client
    End Function

    ''' <summary>The fields a count typed into a row sets: the count, and what the page's script works out from it.</summary>
    Private Shared Function Typed(ByVal row As Dictionary(Of String, String), ByVal count As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)
        changes = If(changes, New Dictionary(Of String, String))
        ' The difference is taken against hidQoh, using 0 where the row has none, as for an added
        ' batch. A count of 4 against 5 gives -1.
        Dim difference As Decimal = CDec(count) - CDec(If(row.GetValueOrDefault("hidQoh"), "0"))
        changes(row("prefix") & "txtPhyStock") = count
        changes(row("prefix") & "txtAdjQty") = Math.Abs(difference).ToString("0.00")
        ' So -1 yields adjustment 1.00, type Shortage and code S. A count equal to the stock
        ' leaves both type fields empty.
        changes(row("prefix") & "hidAdjType") = If(difference > 0, "Excess", If(difference < 0, "Shortage", ""))
        changes(row("prefix") & "hidAdjVal") = If(difference > 0, "E", If(difference < 0, "S", ""))
        Return changes
    End Function

    <Fact>
    Public Sub OpenedForOneItemTheNameIsLockedAndTheItemIsSelected()
        Db.Store("J2")
        Db.Item("J2A", "Item O'Two")
        Db.Batch("J2", "J2A", "D1", "001", "BA", 5)
        Dim page As String = New SiteClient("J2").GetPage("?Id=view&It_Code=J2A")
        Assert.Matches("id=""txtItemName""[^>]*disabled=""disabled""", page)
        ' The apostrophe in the item's name is expected to be escaped as \' so that the script's
        ' string stays closed.
        Assert.Contains("SelectMedicineByItem('Item O\'Two','J2A', 'ALJ2A', 'Tablets','TAB','Y');", page)
    End Sub

    <Fact>
    Public Sub EmbeddedTheCloseButtonsAreHiddenAndTheStoreComesFromTheAddress()
        Db.Store("J3")
        Db.Store("J3X")
        Db.Item("J3A", "Item Three")
        Db.Batch("J3", "J3A", "D1", "001", "IN-J3", 5)
        Db.Batch("J3X", "J3A", "D1", "001", "IN-J3X", 5)
        ' No store is given to the client; by the test's name, the store must come from st_code in
        ' the address.
        Dim client As New SiteClient(store:=Nothing)
        Dim page As String = client.GetPage("?PB=T&st_code=J3")
        Assert.Matches("id=""btnClose""[^>]*style=""[^""]*display:none", page)
        Assert.Matches("id=""DivRightCloseButton""[^>]*style=""[^""]*display:none", page)
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", "J3A"}})
        ' Only IN-J3 is expected, even though the same item also has a batch in J3X.
        Assert.Equal({"IN-J3"}, client.Rows().Select(Function(r) r("lblbatchNo")))
    End Sub

    <Fact>
    Public Sub SearchListsTheBatchesWithDecimalsShadingChecksAndNilStock()
        Db.Store("J5", qtyDecimal:=1)
        Db.Item("J5A", "Item Five")
        Db.Batch("J5", "J5A", "D1", "001", "BA", 5)
        Db.Batch("J5", "J5A", "D2", "001", "BB", 8)
        Db.Batch("J5", "J5A", "D3", "001", "BC", 2)
        Db.Batch("J5", "J5A", "D4", "001", "BN", 0)
        Db.History("STOCK_ADJUSTMENT", "J5", "J5A", "D1", "001", 3)
        Db.History("STOCK_VERIFICATION", "J5", "J5A", "D2", "001", 3)
        Db.History("STOCK_ADJUSTMENT", "J5", "J5A", "D3", "001", 40)
        Db.History("STOCK_VERIFICATION", "J5", "J5A", "D3", "001", 40)
        Dim client As New SiteClient("J5")
        client.GetPage()
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", "J5A"}})
        Dim rows = client.Rows()
        Assert.Equal({"BA", "BB", "BC"}, rows.Select(Function(r) r("lblbatchNo")))
        ' With one quantity decimal, stock 5 is expected as 5.0, while the rates keep three
        ' decimals. The supplier is read from the text of the selected SU2 option.
        Assert.Equal({"5.0", "10.500", "7.125", "GST 5%", "Second Supplier"}, {rows(0)("lblQoh"), rows(0)("lblMrpRate"), rows(0)("lblPurRate"), rows(0)("lblTax"), rows(0)("html").Split("selected=""selected"" value=""SU2"">")(1).Split("<")(0)})
        ' Shading is expected only where adjustment history falls within the default 30-day
        ' window. The entry at 3 counts; the one at 40 does not.
        Assert.Equal({True, False, False}, rows.Select(Function(r) r("html").Contains("background-color:rgba(92, 165, 47, 0.34)")))
        ' Likewise, the check mark needs verification history within the window, so only BB's
        ' entry at 3 qualifies.
        Assert.Equal({False, True, False}, rows.Select(Function(r) r("html").Contains("checkmark.png")))
        ' BN appears only in the nil-stock list, matching GetBatches' positive filter and
        ' GetNilQtyBatchesByItemCode's nil one.
        Assert.Equal({"BN"}, client.Rows("RptNilStock").Select(Function(r) r("lblbatchNo")))

        Db.Item("J5B", "Item Five Without Batches", "SUR")
        Db.Batch("J5", "J5B", "D5", "001", "BX", 3)
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", "J5B"}})
        ' For an item whose category keeps no batches, the batch number and expiry are expected to
        ' be blank.
        Assert.Equal({"", ""}, {client.Rows()(0)("lblbatchNo"), client.Rows()(0)("lblExpDate")})
    End Sub

    <Fact>
    Public Sub AddNewBatchAddsAnEditableRowWithTheItemDefaultsAndKeepsTheCounts()
        Dim client As SiteClient = OpenWithBatches("J7", "J7A")
        ' Adding a batch posts the count typed into the first row, and that count must survive the
        ' postback.
        client.PostBack("btnSetBatch", Typed(client.Rows()(0), "4"))
        Dim rows = client.Rows()
        Assert.Equal(3, rows.Count)
        ' The count of 4 against 5 stays as typed, with the shortage of 1.00 that Typed worked
        ' out.
        Assert.Equal({"4", "Shortage", "1.00"}, {rows(0)("txtPhyStock"), rows(0)("lblAdjType"), rows(0)("txtAdjQty")})
        Dim added = rows(2)
        ' The added row is expected to be new (N) and taken from defaults (DF), with the item's
        ' rates, types and tax filled in.
        Assert.Equal({"N", "DF", "12.500", "9.250", "B", "P", "T5"}, {added("hidType"), added("hidFrom"), added("txtMrpRate"), added("txtPurRate"), added("cmbMrpType"), added("cmbPurType"), added("cmbTax")})
        ' The expected pattern requires the added row's batch box to carry a style that starts
        ' with a width.
        Assert.Matches("id=""[^""]*txtBatchNo[^""]*""[^>]*style=""\s*width", added("html"))
    End Sub

    <Fact>
    Public Sub TickedNilStockBatchesComeIntoTheTableAsNewRows()
        Dim client As SiteClient = OpenWithBatches("J8", "J8A")
        Dim nil = client.Rows("RptNilStock")(0)
        ' Ticking the nil-stock row and drawing the table brings BN into the main table.
        client.PostBack("btnDrawTable", New Dictionary(Of String, String) From {{nil("prefix") & "chkSelect", "on"}})
        Dim rows = client.Rows()
        Assert.Equal({"BA", "BB", "BN"}, rows.Select(Function(r) r("hidbatchNo")))
        ' BN is expected to arrive as N with source NS, keeping its MRP and its original document
        ' D2.
        Assert.Equal({"N", "NS", "10.500", "D2"}, {rows(2)("hidType"), rows(2)("hidFrom"), rows(2)("txtMrpRate"), rows(2)("hiddocno")})

        ' An item that keeps no batch shows none, yet each row keeps its batch through a second draw.
        Db.Item("J8B", "Test Item J8B", "SUR")
        Db.Batch("J8", "J8B", "D3", "001", "BS", 4)
        Db.Batch("J8", "J8B", "D4", "001", "BT", 0)
        Db.Batch("J8", "J8B", "D5", "001", "BU", 0)
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", "J8B"}})
        ' Two separate draws, each ticking one nil-stock row, are expected to add BT and then BU
        ' after BS.
        For Each ticked As Integer In {0, 1}
            client.PostBack("btnDrawTable", New Dictionary(Of String, String) From {{client.Rows("RptNilStock")(ticked)("prefix") & "chkSelect", "on"}})
        Next
        Assert.Equal({"BS", "BT", "BU"}, client.Rows().Select(Function(r) r("hidbatchNo")))
    End Sub

    <Fact>
    Public Sub SaveSetsTheStockToTheCountWithVerificationAndAdjustmentAndAddsNewBatches()
        Dim client As SiteClient = OpenWithBatches("J9", "J9A")
        client.PostBack("btnSetBatch", Typed(client.Rows()(0), "7"))
        Dim added = client.Rows()(2)
        ' The nested Typed calls build one dictionary holding the counts for the added row (6) and
        ' for BB (8). BA's 7 was posted with the add and is expected to be kept.
        Dim changes = Typed(added, "6", Typed(client.Rows()(1), "8"))
        changes(added("prefix") & "txtBatchNo") = "NEW1"
        changes(added("prefix") & "txtExpDate") = Date.Today.AddYears(1).ToString("dd/MM/yyyy")
        changes("txtReason") = "Annual count"
        Dim page As String = client.PostBack("btSave", changes)
        Assert.Contains("ShowError('Info','Data Saved Successfully')", page)
        ' Stock is stored with four decimals. BN, with nothing in stock, is left out by the
        ' ITN_QTY > 0 filter.
        Assert.Equal("BA 7.0000,BB 8.0000,NEW1 6.0000", CStr(Db.Sql("SELECT GROUP_CONCAT(ITC_BATCHNO, ' ', ITN_QTY ORDER BY ITC_BATCHNO) FROM STOCK WHERE ST_CODE='J9' AND ITN_QTY > 0")))
        ' Three verification rows are expected, one per counted row, including BB whose count
        ' matched its stock.
        Assert.Equal(3L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK_VERIFICATION WHERE ST_CODE='J9' AND STC_DESC='Annual count' AND USER_CODE='TESTER'")))
        ' BA went from 5 to 7, so the adjustment is E with 2, old 5, new 7, under hospital H01.
        Assert.Equal("E 2.0000 5.0000 7.0000 H01", CStr(Db.Sql("SELECT CONCAT_WS(' ', ITC_TYPE, ITN_ADJQTY, ITN_OLDQTY, ITN_NEWQTY, HO_CODE) FROM STOCK_ADJUSTMENT WHERE ST_CODE='J9' AND ITC_DOCNO='D1' AND ITC_SLNO='001'")))
        ' BB was counted at 8 against 8, so SaveStockVerification writes no adjustment for it.
        Assert.Equal(0L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK_ADJUSTMENT WHERE ST_CODE='J9' AND ITC_SLNO='002'")))
        ' After saving, the list is expected to show the new batch alongside the listed ones.
        Assert.Equal({"BA", "BB", "NEW1"}, client.Rows().Select(Function(r) r("lblbatchNo")))
    End Sub

    <Fact>
    Public Sub SaveChecksEachRuleWithItsMessageAndSavesNothing()
        Dim client As New SiteClient("J9C")
        Db.Store("J9C")
        client.GetPage()
        ' Saving before any item is searched gives the no-item warning.
        Assert.Contains("ShowError('Warning','Please Select Any Item')", client.PostBack("btSave"))

        client = OpenWithBatches("J9C", "J9CA")
        Dim row = client.Rows()(0)
        Assert.Contains("ShowError('Warning','Please Enter Reason')", client.PostBack("btSave", Typed(row, "3")))
        ' After the missing-reason warning, the typed count is expected to still be in the row.
        Assert.Equal("3", client.Rows()(0)("txtPhyStock"))
        ' A reason with an emptied count gives the missing-stock warning.
        Assert.Contains("ShowError('Warning','Please Enter Stock')", client.PostBack("btSave", New Dictionary(Of String, String) From {{"txtReason", "Count"}, {row("prefix") & "txtPhyStock", ""}}))

        client.PostBack("btnSetBatch")
        Dim added = client.Rows()(2)
        ' The added row gets count 2 and MRP 0, so the MRP rule fails. The following changes then
        ' fix one rule at a time.
        Dim changes = Typed(added, "2", New Dictionary(Of String, String) From {{"txtReason", "Count"}, {added("prefix") & "txtMrpRate", "0"}})
        Assert.Contains("ShowError('Warning','MRP Cannot be zero')", client.PostBack("btSave", changes))
        changes(added("prefix") & "txtMrpRate") = "5"
        changes(added("prefix") & "txtExpDate") = Date.Today.AddDays(-1).ToString("dd/MM/yyyy")
        ' Once the MRP is 5, yesterday's expiry trips the date rule.
        Assert.Contains("ShowError('Warning','Exp Date Should not be less than Current date')", client.PostBack("btSave", changes))
        Assert.Equal(0L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK_VERIFICATION WHERE ST_CODE='J9C'")))
        ' Nothing was saved: there are no verification rows, and only the three batches that
        ' OpenWithBatches set up remain.
        Assert.Equal(3L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK WHERE ST_CODE='J9C'")))
    End Sub

    <Fact>
    Public Sub ResetListsTheBatchesAgainAndClearsTheReason()
        Dim client As SiteClient = OpenWithBatches("J10", "J10A")
        client.PostBack("btnSetBatch", New Dictionary(Of String, String) From {{"txtReason", "Some reason"}})
        ' Reset lists BA and BB again without the added row. BN stays out of the main list because
        ' its stock is nil.
        client.PostBack("btnReset")
        Assert.Equal({"BA", "BB"}, client.Rows().Select(Function(r) r("lblbatchNo")))
        ' The reason box is expected to be empty after the reset.
        Assert.Matches("<textarea[^>]*id=""txtReason""[^>]*></textarea>", client.Html)
    End Sub

    <Fact>
    Public Sub TheDaysWindowMovesTheLegendAndTheShading()
        Dim client As SiteClient = OpenWithBatches("J12", "J12A")
        Db.History("STOCK_ADJUSTMENT", "J12", "J12A", "D1", "001", 10)
        ' With the window at 5 days, the entry at 10 is not expected to shade BA. At 10 days it
        ' is, because the window's first day counts.
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtAdjDays", "5"}})
        Assert.Contains(">Stock Adjusted within 5 Days</div>", client.Html)
        Assert.DoesNotContain("background-color:rgba", client.Rows()(0)("html"))
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtAdjDays", "10"}})
        Assert.Contains(">Stock Adjusted within 10 Days</div>", client.Html)
        Assert.Contains("background-color:rgba", client.Rows()(0)("html"))
    End Sub

    <Fact>
    Public Sub AnErrorInAHandlerGoesToTheLogFile()
        Dim client As SiteClient = OpenWithBatches("J13", "J13A")
        ' "x1" is no number of days, so the item-details binding throws. The page is still
        ' expected to render the table.
        Dim page As String = client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtAdjDays", "x1"}})
        Assert.Contains("id=""tblItemDetails""", page)
        ' The log folder comes from SITE_LOG_FOLDER, or else a path relative to the test's working
        ' folder. The file name follows AddToLogFile's ErrorLog_yyyyMMdd pattern.
        Dim folder As String = If(Environment.GetEnvironmentVariable("SITE_LOG_FOLDER"), "../../../../site/App_Data/Logs")
        Dim log As String = File.ReadAllText(Path.Combine(folder, "ErrorLog_" & Date.Now.ToString("yyyyMMdd") & ".txt"))
        Assert.Contains("Method : RptItemDetails_ItemDataBound , Exception:", log)
    End Sub

    <Fact>
    Public Sub OneAfterAnotherAddBatchBringNilStockSaveAndSearchAgain()
        Dim client As SiteClient = OpenWithBatches("J14", "J14A")
        client.PostBack("btnSetBatch")
        client.PostBack("btnDrawTable", New Dictionary(Of String, String) From {{client.Rows("RptNilStock")(0)("prefix") & "chkSelect", "on"}})
        Dim rows = client.Rows()
        ' hidFrom is expected to be empty for the two listed batches, DF for the added one and NS
        ' for the nil-stock one.
        Assert.Equal({"", "", "DF", "NS"}, rows.Select(Function(r) r("hidFrom")))
        ' Counts go to BA (5, unchanged), the added batch (9) and BN (4).
        Dim changes = Typed(rows(3), "4", Typed(rows(2), "9", Typed(rows(0), "5")))
        changes(rows(2)("prefix") & "txtBatchNo") = "NEW2"
        changes(rows(2)("prefix") & "txtExpDate") = Date.Today.AddYears(2).ToString("dd/MM/yyyy")
        changes("txtReason") = "Recount"
        Assert.Contains("ShowError('Info','Data Saved Successfully')", client.PostBack("btSave", changes))
        client.PostBack("btnSearch")
        ' BN is listed again after saving because its count of 4 was stored as a new stock row.
        ' Sorting makes the order of the rows irrelevant.
        Assert.Equal({"BA", "BB", "BN", "NEW2"}, client.Rows().Select(Function(r) r("lblbatchNo")).OrderBy(Function(b) b))
        ' The added batch and BN are both new rows, so they share one SV document number with
        ' serials 001 and 002, giving two matching rows.
        Assert.Equal(2L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK WHERE ST_CODE='J14' AND ITC_DOCTYPE='A' AND ITC_DOCNO LIKE 'SV%'")))
    End Sub

End Class
