Imports Xunit

Public Class ItemSearchTests

    <Fact>
    Public Sub TheSearchAnswersTheStoresItemsWhoseNamesMatch()
        Db.Store("J4")
        Db.Store("J4X")
        Db.Item("J4A", "Search Aspirin 75mg")
        Db.Item("J4B", "Search Atenolol")
        Db.Batch("J4", "J4A", "D1", "001", "BA", 5)
        Db.Batch("J4X", "J4B", "D1", "001", "BA", 5)
        Dim client = SiteClient.Anonymous()
        Dim json As String = client.GetStringAsync("/PharmacyStore/ItemSearch.ashx?st_code=J4&name=aspir").Result
        ' "aspir" is expected to match "Aspirin", so the assertion relies on the database
        ' comparing case-insensitively.
        Assert.Equal("[{""IT_CODE"":""J4A"",""ITC_DESC"":""Search Aspirin 75mg"",""ITC_ALIAS"":""ALJ4A"",""MC_CODE"":""TAB"",""MCC_ALIAS"":""Tablets"",""MCC_BATCHRQD"":""Y""}]", json)
        ' An empty array is expected for atenolol in J4, because GetMedicineByName keeps only
        ' items with stock rows in the given store.
        Assert.Equal("[]", client.GetStringAsync("/PharmacyStore/ItemSearch.ashx?st_code=J4&name=atenolol").Result)
    End Sub

End Class
