Imports System.Net.Http
Imports Xunit

Public Class OpenPageTests

    <Fact>
    Public Sub SignedInThePageOpensWithTheFormTheLegendTheStoreDecimalsAndTheFilesItLinks()
        Db.Store("J1", qtyDecimal:=4)
        Dim page As String = New SiteClient("J1").GetPage()
        Assert.Contains("id=""txtItemName""", page)
        ' The days box is expected to start at 30, the same number the legend shows.
        Assert.Matches("id=""txtAdjDays""[^>]*value=""30""", page)
        Assert.Contains(">Stock Adjusted within 30 Days</div>", page)
        Assert.Matches("var storeCode = \('\s*J1'\)", page)
        ' The store's quantity decimals, 4 here, are expected in the page's toFixed calls.
        Assert.Matches("toFixed\(\s*4\)", page)
        For Each linked As String In {"../js/jquery.min.js", "../js/jquery-ui.min.js", "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css", "../CSS/Store.css", "../Img/whiteclose.png"}
            Assert.Contains("""" & linked & """", page)
            ' Each link is resolved against the page's address and fetched without signing in, so
            ' these files must answer without a session.
            Dim response As HttpResponseMessage = SiteClient.Anonymous().GetAsync(New Uri(New Uri(SiteClient.SiteUrl & SiteClient.PagePath), linked)).Result
            Assert.True(response.IsSuccessStatusCode, linked & " answers " & response.StatusCode.ToString())
        Next
    End Sub

    <Fact>
    Public Sub NotSignedInThePageSendsTheUserToSignIn()
        Dim response As HttpResponseMessage = SiteClient.Anonymous().GetAsync(SiteClient.PagePath).Result
        ' The final request URI is where the redirects ended: the sign-in path, with the ReturnUrl
        ' that CheckSession adds.
        Assert.Equal("/Login.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        Assert.Contains("ReturnUrl=", response.RequestMessage.RequestUri.Query)
    End Sub

End Class
