Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports MySqlConnector
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A browser's side of the page: a session cookie, GETs, and postbacks that send the form's fields.</summary>
Public Class SiteClient
    Public Const PagePath As String = "/PharmacyStore/PharmacyStoreStockVerification.aspx"
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8081")

    Private ReadOnly _http As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(SiteUrl)}
    Public Property Html As String
    Public Property LastPath As String

    ''' <summary>Signs in through the stand-in sign-in page; a store of Nothing leaves the session without one.</summary>
    Public Sub New(Optional ByVal store As String = "S1")
        Dim form As New Dictionary(Of String, String) From {{"UserCode", "TESTER"}, {"HoCode", "H01"}}
        If store IsNot Nothing Then form("StoreCounter") = store
        _http.PostAsync("/Login.aspx?ReturnUrl=/Login.aspx", New FormUrlEncodedContent(form)).Result.EnsureSuccessStatusCode()
    End Sub

    Public Shared Function Anonymous() As HttpClient
        Return New HttpClient With {.BaseAddress = New Uri(SiteUrl)}
    End Function

    Public Function GetPage(Optional ByVal query As String = "") As String
        LastPath = PagePath & query
        Html = _http.GetStringAsync(LastPath).Result
        Return Html
    End Function

    ''' <summary>Posts the form back as a click on the button eventTarget, with the given fields changed.</summary>
    Public Function PostBack(ByVal eventTarget As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        Dim fields As Dictionary(Of String, String) = FormFields(Html)
        fields("__EVENTTARGET") = eventTarget
        fields("__EVENTARGUMENT") = ""
        If changes IsNot Nothing Then
            For Each change As KeyValuePair(Of String, String) In changes
                fields(change.Key) = change.Value
            Next
        End If
        Dim response As HttpResponseMessage = _http.PostAsync(LastPath, New FormUrlEncodedContent(fields)).Result
        response.EnsureSuccessStatusCode()
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>The fields a browser sends: enabled inputs (ticked boxes only), selects' chosen options, text areas.</summary>
    Public Shared Function FormFields(ByVal html As String) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(html, "<input\b([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = Attrs(input.Groups(1).Value)
            Dim type As String = If(attributes.GetValueOrDefault("type"), "text")
            If Not attributes.ContainsKey("name") OrElse attributes.ContainsKey("disabled") OrElse type = "button" Then Continue For
            If type = "checkbox" AndAlso Not attributes.ContainsKey("checked") Then Continue For
            fields(attributes("name")) = If(attributes.GetValueOrDefault("value"), If(type = "checkbox", "on", ""))
        Next
        For Each selectList As Match In Regex.Matches(html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(selectList.Groups(2).Value, "<option([^>]*)>")
            Dim chosen As Match = If(options.FirstOrDefault(Function(o) o.Value.Contains("selected")), options.FirstOrDefault())
            If chosen IsNot Nothing Then fields(Attrs(selectList.Groups(1).Value)("name")) = Attrs(chosen.Groups(1).Value)("value")
        Next
        For Each area As Match In Regex.Matches(html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            fields(Attrs(area.Groups(1).Value)("name")) = WebUtility.HtmlDecode(area.Groups(2).Value)
        Next
        Return fields
    End Function

    Private Shared Function Attrs(ByVal text As String) As Dictionary(Of String, String)
        Dim attributes As New Dictionary(Of String, String)
        For Each attribute As Match In Regex.Matches(text, "([\w-]+)=""([^""]*)""")
            attributes(attribute.Groups(1).Value.ToLowerInvariant()) = WebUtility.HtmlDecode(attribute.Groups(2).Value)
        Next
        Return attributes
    End Function

    ''' <summary>The batch table's rows, each as its field names (without the repeater's prefix) and values.</summary>
    Public Function Rows(Optional ByVal repeater As String = "RptItemDetails") As List(Of Dictionary(Of String, String))
        Dim fields As Dictionary(Of String, String) = FormFields(Html)
        Return Regex.Matches(Html, "<tr id=""" & repeater & "_(ctl\d+)_trData[^""]*""[^>]*>(.*?)</tr>", RegexOptions.Singleline).Select(
            Function(row)
                Dim values As New Dictionary(Of String, String) From {{"prefix", repeater & "$" & row.Groups(1).Value & "$"}, {"html", row.Value}}
                For Each field As KeyValuePair(Of String, String) In fields.Where(Function(f) f.Key.StartsWith(values("prefix")))
                    values(field.Key.Substring(values("prefix").Length)) = field.Value
                Next
                For Each label As Match In Regex.Matches(row.Value, "<(?:label|span) id=""[^""]*_(\w+?)_\d+"">\s*(.*?)\s*</(?:label|span)>", RegexOptions.Singleline)
                    values(label.Groups(1).Value) = WebUtility.HtmlDecode(label.Groups(2).Value)
                Next
                Return values
            End Function).ToList()
    End Function
End Class

''' <summary>The database the site runs on: the tests make their own masters and stock, and read what a save wrote.</summary>
Public Module Db
    Public ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("DB_CONNECTION"), "Server=127.0.0.1;Port=3306;Database=pharmacystore;User ID=pharmacy;Password=pharmacy;")

    ''' <summary>Runs SQL whose values are @p0, @p1, ...; returns the first value of the first row.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Using connection As New MySqlConnection(ConnectionString), command As New MySqlCommand(text, connection)
            connection.Open()
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & index, values(index))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A store with its quantity decimals, and the hospital (inventory decimals 3) where it is missing.</summary>
    Public Sub Store(ByVal code As String, Optional ByVal qtyDecimal As Integer = 2)
        Sql("INSERT IGNORE INTO HOSPITAL VALUES ('H01', 'Test Hospital', 3); INSERT IGNORE INTO TAX VALUES ('T5', 'Tax 5', 'GST 5%', 5, 5), ('T0', 'Exempt', 'GST 0%', 0, 0);" &
            "INSERT IGNORE INTO SUPPLIER VALUES ('SU1', 'First Supplier'), ('SU2', 'Second Supplier');" &
            "INSERT IGNORE INTO MEDICINE_CATEGORY VALUES ('TAB', 'Tablets', 'Y'), ('SUR', 'Surgicals', 'N');" &
            "DELETE FROM STORE WHERE ST_CODE = @p0; INSERT INTO STORE VALUES (@p0, 'Test Store', @p1, 'N')", code, qtyDecimal)
    End Sub

    ''' <summary>An item in category TAB (keeps batches) or SUR (keeps none): MRP 12.5, last rate 9.25, tax T5, MRP type B.</summary>
    Public Sub Item(ByVal code As String, ByVal name As String, Optional ByVal category As String = "TAB")
        Sql("DELETE FROM ITEM WHERE IT_CODE = @p0; INSERT INTO ITEM VALUES (@p0, @p1, CONCAT('AL', @p0), @p2, 'B', 12.5, 9.25, 'P', 'T5')", code, name, category)
    End Sub

    ''' <summary>A batch of the item in the store, known by (docNo, "G", slNo).</summary>
    Public Sub Batch(ByVal store As String, ByVal item As String, ByVal docNo As String, ByVal slNo As String, ByVal batchNo As String, ByVal qty As Decimal, Optional ByVal mrp As Decimal = 10.5D)
        Sql("DELETE FROM STOCK WHERE ST_CODE = @p0 AND IT_CODE = @p1 AND ITC_DOCNO = @p2 AND ITC_SLNO = @p3;" &
            "INSERT INTO STOCK VALUES (@p0, @p1, @p2, 'G', @p3, CURDATE() - INTERVAL 10 DAY, @p4, CURDATE() + INTERVAL 1 YEAR, 'N', @p6, @p6 * 1.05, 7.125, 'N', 'SU2', 'T5', @p5, 10, 1, NULL)",
            store, item, docNo, slNo, batchNo, qty, mrp)
    End Sub

    ''' <summary>An adjustment or verification record of a batch, daysAgo days ago.</summary>
    Public Sub History(ByVal table As String, ByVal store As String, ByVal item As String, ByVal docNo As String, ByVal slNo As String, ByVal daysAgo As Integer)
        If table = "STOCK_ADJUSTMENT" Then
            Sql("INSERT INTO STOCK_ADJUSTMENT (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITC_TYPE, ITN_ADJQTY, ITN_OLDQTY, ITN_NEWQTY, STC_DESC, USER_CODE, HO_CODE, SAD_DATE) " &
                "VALUES (@p0, @p1, @p2, 'G', @p3, 'E', 1, 1, 2, 'test', 'TESTER', 'H01', NOW() - INTERVAL @p4 DAY)", store, item, docNo, slNo, daysAgo)
        Else
            Sql("INSERT INTO STOCK_VERIFICATION (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITN_SYSQTY, ITN_PHYQTY, STC_DESC, USER_CODE, HO_CODE, SVD_DATE) " &
                "VALUES (@p0, @p1, @p2, 'G', @p3, 1, 1, 'test', 'TESTER', 'H01', NOW() - INTERVAL @p4 DAY)", store, item, docNo, slNo, daysAgo)
        End If
    End Sub
End Module
