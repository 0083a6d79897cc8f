Imports System.Web
Imports System.Web.Script.Serialization

''' <summary>The item search by name: the store's items whose names hold the text typed, as JSON
''' (the columns of PharmacyStoreBLL.GetMedicineByName), for the page's Item Name box.</summary>
Public Class PharmacyStore_ItemSearch
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim items As DataTable = New PharmacyStoreBLL().GetMedicineByName(If(context.Request("name"), ""), If(context.Request("st_code"), ""))
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(
            items.Rows.Cast(Of DataRow)().Select(Function(row) items.Columns.Cast(Of DataColumn)().ToDictionary(Function(column) column.ColumnName, Function(column) row(column)))))
    End Sub

End Class
