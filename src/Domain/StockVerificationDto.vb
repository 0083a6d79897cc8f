Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>One counted row of the stock verification screen, as the save takes it.</summary>
    Public Class StockVerificationDto
        Public Property ItemCode As String
        Public Property StoreCode As String
        Public Property ItcBatchNo As String
        Public Property ItdExpDate As Date
        Public Property ItnMrp As Decimal
        Public Property ItcMrpType As String
        Public Property ItnPRate As Decimal
        Public Property ItcPurType As String
        Public Property ItnOriginalMrp As Decimal
        Public Property ItnQty As Decimal
        Public Property PhysicalStock As Decimal
        Public Property AdjQty As Decimal
        ''' <summary>"O": a batch in stock; "N": a new batch.</summary>
        Public Property ItcNew As String
        Public Property ItcDocNo As String
        Public Property ItcSlNo As String
        Public Property ItdDocDate As Date
        Public Property ItcDocType As String
        Public Property SupplierCode As String
        Public Property TaxCode As String
        ''' <summary>The adjustment's type code: "E" excess, "S" shortage.</summary>
        Public Property ItcType As String
        Public Property ItnPack As Integer
        Public Property ItnStrip As Integer
        Public Property PdnBarCode As Decimal
        Public Property From As String
        Public Property stcDesc As String
        Public Property MhCode As String
        Public Property UserCode As String
    End Class

End Namespace
