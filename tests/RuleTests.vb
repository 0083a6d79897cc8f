Imports Xunit

''' <summary>The rules that the jobs rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub ASaveWhoseRowFailsSavesNothing()
        Dim client As SiteClient = Search("R1", Sub()
                                                End Sub)
        Dim rows = client.Rows()
        ' Removing the second batch's stock row after the page listed it makes
        ' SaveStockVerification throw on that row.
        Db.Sql("DELETE FROM STOCK WHERE ST_CODE='R1' AND ITC_SLNO='002'")
        Dim changes As New Dictionary(Of String, String) From {{"txtReason", "Count"}, {rows(0)("prefix") & "txtPhyStock", "6"}, {rows(1)("prefix") & "txtPhyStock", "9"}}
        Assert.Contains("ShowError('Warning','Error on Saving')", client.PostBack("btSave", changes))
        ' The first batch keeps 5 even though its update ran before the failing row, because the
        ' whole save is rolled back.
        Assert.Equal(5D, CDec(Db.Sql("SELECT ITN_QTY FROM STOCK WHERE ST_CODE='R1' AND ITC_SLNO='001'")))
        ' The two counts are summed, so one assertion checks that neither verification nor
        ' adjustment rows were written.
        Assert.Equal(0L, CLng(Db.Sql("SELECT COUNT(*) FROM STOCK_VERIFICATION WHERE ST_CODE='R1'")) + CLng(Db.Sql("SELECT COUNT(*) FROM STOCK_ADJUSTMENT WHERE ST_CODE='R1'")))
    End Sub

    ''' <summary>A signed-in page listing BA (D1/001), BB (D1/002) and BC (D2/001) of one item, searched after history is written.</summary>
    Private Shared Function Search(ByVal store As String, ByVal history As Action) As SiteClient
        Db.Store(store)
        Db.Item(store & "A", "Rule Item")
        Db.Batch(store, store & "A", "D1", "001", "BA", 5)
        Db.Batch(store, store & "A", "D1", "002", "BB", 8)
        Db.Batch(store, store & "A", "D2", "001", "BC", 3)
        ' History is written before the page opens and searches, so the search reads it.
        history()
        Dim client As New SiteClient(store)
        client.GetPage()
        client.PostBack("btnSearch", New Dictionary(Of String, String) From {{"hidItemCode", store & "A"}})
        Return client
    End Function

    <Fact>
    Public Sub TheDaysWindowTakesTodayAndItsFirstDayAndNotTheDayBefore()
        Dim rows = Search("R2", Sub()
                                    Db.History("STOCK_ADJUSTMENT", "R2", "R2A", "D1", "001", 30)
                                    Db.History("STOCK_ADJUSTMENT", "R2", "R2A", "D2", "001", 31)
                                    Db.History("STOCK_VERIFICATION", "R2", "R2A", "D1", "001", 0)
                                    Db.History("STOCK_VERIFICATION", "R2", "R2A", "D2", "001", 31)
                                End Sub).Rows()
        ' By the test's name, the window holds today and its first day but not the day before.
        ' Only D1/001 is therefore expected to be both shaded and checked.
        Assert.Equal({True, False, False}, rows.Select(Function(r) r("html").Contains("background-color:rgba")))
        Assert.Equal({True, False, False}, rows.Select(Function(r) r("html").Contains("checkmark.png")))
    End Sub

    <Fact>
    Public Sub BatchesOfOneDocumentAreKeptApartByTheirSerial()
        Dim rows = Search("R3", Sub()
                                    Db.History("STOCK_ADJUSTMENT", "R3", "R3A", "D1", "002", 1)
                                    Db.History("STOCK_VERIFICATION", "R3", "R3A", "D1", "002", 1)
                                End Sub).Rows()
        ' Only BB is expected to be marked, not BA of the same document D1, because history is
        ' matched on document, type and serial together.
        Assert.Equal({False, True, False}, rows.Select(Function(r) r("html").Contains("background-color:rgba")))
        Assert.Equal({False, True, False}, rows.Select(Function(r) r("html").Contains("checkmark.png")))
    End Sub

End Class
