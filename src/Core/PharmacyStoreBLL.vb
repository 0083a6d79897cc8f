Imports System.Configuration
Imports System.Globalization
Imports MySqlConnector
Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The pharmacy store's reads and the stock verification save, on the database that the
    ''' PharmacyStore connection string names.</summary>
    Public Class PharmacyStoreBLL

        ' The columns of a batch row: those of the stock table, the item, its tax and supplier, and the
        ' screen's own columns (row type "O" for a batch in stock; adjustment and count, still empty).
        Private Const BatchSelect As String =
            "SELECT S.ST_CODE, S.IT_CODE, I.ITC_DESC, S.ITC_BATCHNO, S.ITD_EXPDATE, S.ITC_MRPTYPE, S.ITN_MRP, " &
            "S.ITN_ORIGINALMRP, S.ITN_PRATE, S.ITC_PURTYPE, S.SU_CODE, SU.SUC_NAME, S.TX_CODE, T.TXC_DESC, T.TXC_ALIAS, " &
            "T.TXN_SALPER, T.TXN_PURPER, S.ITC_DOCNO, S.ITD_DOCDT, S.ITC_DOCTYPE, S.ITC_SLNO, S.ITN_QTY, S.ITN_STRIP, " &
            "S.ITN_PACK, S.PDN_BARCODE, 'O' AS Type, '' AS ADJTYPE, '' AS ADJQTY, '' AS ADJVAL, '' AS PHYQTY, '' AS SFROM " &
            "FROM STOCK S JOIN ITEM I ON I.IT_CODE = S.IT_CODE LEFT JOIN TAX T ON T.TX_CODE = S.TX_CODE " &
            "LEFT JOIN SUPPLIER SU ON SU.SU_CODE = S.SU_CODE WHERE S.ST_CODE = @store AND S.IT_CODE = @item "

        ''' <summary>
        ''' Lists items with their medicine category, but only items that have at least one STOCK
        ''' row in the store, whatever that row's quantity. The string ends with a space after the
        ''' EXISTS clause, so callers can append conditions that begin with AND.
        ''' </summary>
        Private Const MedicineSelect As String =
            "SELECT I.IT_CODE, I.ITC_DESC, I.ITC_ALIAS, C.MC_CODE, C.MCC_ALIAS, C.MCC_BATCHRQD FROM ITEM I " &
            "JOIN MEDICINE_CATEGORY C ON C.MC_CODE = I.MC_CODE " &
            "WHERE EXISTS (SELECT 1 FROM STOCK S WHERE S.IT_CODE = I.IT_CODE AND S.ST_CODE = @store) "

        ''' <summary>
        ''' Each call opens a new connection from the PharmacyStore connection string and hands it
        ''' to the caller, who must dispose it.
        ''' </summary>
        Private Shared Function OpenConnection() As MySqlConnection
            Dim connection As New MySqlConnection(ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>Runs a query; parameters come in pairs of name and value.</summary>
        Private Shared Function GetTable(ByVal sql As String, ParamArray parameters() As Object) As DataTable
            ' Parameters are read two at a time: the even index is the name and the next index is
            ' its value. An odd count therefore fails at the last name. A value of Nothing is
            ' bound as DBNull.
            Using connection As MySqlConnection = OpenConnection(), command As New MySqlCommand(sql, connection)
                For index As Integer = 0 To parameters.Length - 1 Step 2
                    command.Parameters.AddWithValue(CStr(parameters(index)), If(parameters(index + 1), DBNull.Value))
                Next
                Dim table As New DataTable
                ' The adapter fills the whole table while the connection is still open. The outer
                ' Using then closes the connection, so callers get a table that holds no
                ' connection.
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
                Return table
            End Using
        End Function

        Public Function GetInventorySettingsForHospital() As DataTable
            ' With several hospitals, only the row with the lowest HO_CODE supplies the inventory
            ' decimals. With no hospital, the table is empty.
            Return GetTable("SELECT HO_CODE, HON_INVENTORYDECIMAL FROM HOSPITAL ORDER BY HO_CODE LIMIT 1")
        End Function

        ''' <summary>
        ''' Returns an empty table where the code matches no store.
        ''' </summary>
        Public Function GetStoreParams(ByVal storeCode As Object) As DataTable
            Return GetTable("SELECT ST_CODE, PSN_GRNQTYDECIMAL, PSC_SUPP_ITEM FROM STORE WHERE ST_CODE = @store", "@store", storeCode)
        End Function

        ''' <summary>The item with its category, where the store holds it.</summary>
        Public Function GetMedicineByItemCode(ByVal itemCode As String, ByVal storeCode As Object) As DataTable
            ' The item must both have this code and hold stock rows in the store. If either fails,
            ' the table is empty.
            Return GetTable(MedicineSelect & "AND I.IT_CODE = @item", "@store", storeCode, "@item", itemCode)
        End Function

        ''' <summary>The store's items whose names hold the text typed, with their categories.</summary>
        Public Function GetMedicineByName(ByVal name As String, ByVal storeCode As Object) As DataTable
            ' The typed text may match anywhere in the description. An empty name matches every
            ' item the store holds. At most 20 rows come back, sorted by description.
            Return GetTable(MedicineSelect & "AND I.ITC_DESC LIKE CONCAT('%', @name, '%') ORDER BY I.ITC_DESC LIMIT 20", "@store", storeCode, "@name", name)
        End Function

        ''' <summary>The item's batches in stock in the store (batchNo, where given, picks one batch number).</summary>
        Public Function GetBatches(ByVal storeCode As Object, ByVal itemCode As String, ByVal batchNo As String) As DataTable
            ' Only batches with positive quantity are listed. Passing '' as batchNo lists all of
            ' them. Nothing is bound as NULL, so neither test of @batch holds and no row comes
            ' back. The batch that expires soonest comes first, and document and serial break
            ' ties.
            Return GetTable(BatchSelect & "AND S.ITN_QTY > 0 AND (@batch = '' OR S.ITC_BATCHNO = @batch) ORDER BY S.ITD_EXPDATE, S.ITC_DOCNO, S.ITC_SLNO",
                            "@store", storeCode, "@item", itemCode, "@batch", batchNo)
        End Function

        ''' <summary>The item's batches in the store whose stock is nil.</summary>
        Public Function GetNilQtyBatchesByItemCode(ByVal storeCode As Object, ByVal itemCode As String) As DataTable
            ' Quantity zero or below is the complement of GetBatches' positive filter. With an
            ' empty batch number, each batch of the item therefore falls in exactly one of the two
            ' lists.
            Return GetTable(BatchSelect & "AND S.ITN_QTY <= 0 ORDER BY S.ITD_EXPDATE, S.ITC_DOCNO, S.ITC_SLNO", "@store", storeCode, "@item", itemCode)
        End Function

        ''' <summary>"Y" where the item's category keeps batches, "N" where it does not.</summary>
        Public Function GetIsBatchRequired(ByVal itemCode As String) As String
            Dim table As DataTable = GetTable("SELECT C.MCC_BATCHRQD FROM ITEM I JOIN MEDICINE_CATEGORY C ON C.MC_CODE = I.MC_CODE WHERE I.IT_CODE = @item", "@item", itemCode)
            ' An unknown item, or one whose category is missing, gives no row and so "". A NULL
            ' MCC_BATCHRQD also gives "", because DBNull converts to an empty string.
            Return If(table.Rows.Count > 0, table.Rows(0)("MCC_BATCHRQD").ToString(), "")
        End Function

        Public Function GetSupplier(ByVal storeCode As Object, ByVal supplierCode As String, ByVal supplierName As String) As DataTable
            ' An empty code or an empty name turns that filter off, so two empty strings list
            ' every supplier, ordered by name.
            Return GetTable("SELECT SU_CODE, SUC_NAME FROM SUPPLIER WHERE (@code = '' OR SU_CODE = @code) AND (@name = '' OR SUC_NAME LIKE CONCAT('%', @name, '%')) ORDER BY SUC_NAME",
                            "@code", supplierCode, "@name", supplierName)
        End Function

        Public Function GetTax(ByVal taxCode As String) As DataTable
            ' An empty code lists every tax, ordered by code.
            Return GetTable("SELECT TX_CODE, TXC_DESC, TXC_ALIAS, TXN_SALPER, TXN_PURPER FROM TAX WHERE (@code = '' OR TX_CODE = @code) ORDER BY TX_CODE", "@code", taxCode)
        End Function

        ''' <summary>The item's defaults for a new batch.</summary>
        Public Function GetItemDetailsByItCode(ByVal itemCode As String) As DataTable
            ' Gives one row for a known item and an empty table for an unknown code.
            Return GetTable("SELECT IT_CODE, ITC_MRPTYPE, ITN_MRP, ITN_LPRATE, ITC_PURTYPE, TX_CODE FROM ITEM WHERE IT_CODE = @item", "@item", itemCode)
        End Function

        ''' <summary>The item's batches adjusted in the store from fromDate to toDate (dd/MM/yyyy), both days included.</summary>
        Public Function GetStockAdjustmentHistory(ByVal storeCode As Object, ByVal fromDate As String, ByVal toDate As String, ByVal itemCode As String) As DataTable
            Return GetHistory("STOCK_ADJUSTMENT", "SAD_DATE", storeCode, fromDate, toDate, itemCode)
        End Function

        ''' <summary>The item's batches verified in the store from fromDate to toDate (dd/MM/yyyy), both days included.</summary>
        Public Function GetStockVerifiedHistory(ByVal storeCode As Object, ByVal fromDate As String, ByVal toDate As String, ByVal itemCode As String) As DataTable
            Return GetHistory("STOCK_VERIFICATION", "SVD_DATE", storeCode, fromDate, toDate, itemCode)
        End Function

        Private Shared Function GetHistory(ByVal tableName As String, ByVal dateColumn As String, ByVal storeCode As Object, ByVal fromDate As String, ByVal toDate As String, ByVal itemCode As String) As DataTable
            ' Both days are parsed exactly as dd/MM/yyyy. Text that does not parse leaves
            ' Date.MinValue. A bad fromDate therefore removes the lower limit, and a bad toDate
            ' makes the result empty.
            Dim fromDay, toDay As Date
            Dim gen As New GenFunction
            gen.ConvertToDate(fromDate, fromDay, "dd/MM/yyyy")
            gen.ConvertToDate(toDate, toDay, "dd/MM/yyyy")
            ' The upper bound is the start of the day after toDay and is exclusive, so any time on
            ' toDay counts. From day D to day D gives D at 00:00 up to, but not including, D+1 at
            ' 00:00. Rows come back once per document, type and serial, which together identify a
            ' batch. The table and column names are spliced into the SQL; the two public callers
            ' pass fixed names.
            Return GetTable("SELECT DISTINCT ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO FROM " & tableName & " WHERE ST_CODE = @store AND IT_CODE = @item AND " &
                            dateColumn & " >= @from AND " & dateColumn & " < @to", "@store", storeCode, "@item", itemCode, "@from", fromDay, "@to", toDay.AddDays(1))
        End Function

        ''' <summary>Saves every counted row in one transaction: a batch in stock takes the count as its stock, with a
        ''' verification record and, where the stock changed, an adjustment record; a new batch becomes new stock in
        ''' the store under one new document. False, with nothing saved, where any row fails.</summary>
        Public Function SaveStockVerification(ByVal rows As List(Of StockVerificationDto)) As Boolean
            ' An exception in any row, including the missing-stock error thrown below, skips
            ' Commit. The Using then disposes the uncommitted transaction, rolling back every
            ' statement of this save.
            Try
                Using connection As MySqlConnection = OpenConnection(), transaction As MySqlTransaction = connection.BeginTransaction()
                    ' One document number serves every new batch in this save. It stays Nothing
                    ' until the first new row, so a save of listed batches only never reads a next
                    ' number.
                    Dim newDocNo As String = Nothing
                    ' Serials count new rows only. The first new row gets 001 and the third gets
                    ' 003, wherever they sit in the list.
                    Dim newSerial As Integer = 0
                    For Each row As StockVerificationDto In rows
                        ' A new batch has no earlier stock, so its verification records 0 as the
                        ' system quantity. Any nonzero count on it also writes an excess
                        ' adjustment.
                        Dim oldQty As Decimal = 0
                        If row.ItcNew = "O" Then
                            ' FOR UPDATE locks the batch's stock row until commit, so the quantity
                            ' read here is the one the update replaces. The batch is found by
                            ' store, item, document, type and serial, not by batch number.
                            Dim found As Object = Execute(connection, transaction, "SELECT ITN_QTY FROM STOCK WHERE ST_CODE = @store AND IT_CODE = @item AND ITC_DOCNO = @docno AND ITC_DOCTYPE = @doctype AND ITC_SLNO = @slno FOR UPDATE", row, True)
                            ' ExecuteScalar gives Nothing when no row matches, for example when
                            ' the stock row was deleted after the page listed it. Throwing here
                            ' undoes the rows already written.
                            If found Is Nothing Then Throw New InvalidOperationException("No stock for batch " & row.ItcDocNo & "/" & row.ItcDocType & "/" & row.ItcSlNo)
                            oldQty = CDec(found)
                            Execute(connection, transaction, "UPDATE STOCK SET ITN_QTY = @phyqty WHERE ST_CODE = @store AND IT_CODE = @item AND ITC_DOCNO = @docno AND ITC_DOCTYPE = @doctype AND ITC_SLNO = @slno", row, False)
                        Else
                            If newDocNo Is Nothing Then
                                ' SUBSTRING from position 3 drops the SV prefix. If SV00000012 is
                                ' the highest number, the query gives 13 and the new number is
                                ' SV00000013; with none, it gives SV00000001. The search uses the
                                ' first new row's document type, and FOR UPDATE locks the rows it
                                ' reads.
                                newDocNo = "SV" & CInt(Execute(connection, transaction, "SELECT COALESCE(MAX(CAST(SUBSTRING(ITC_DOCNO, 3) AS UNSIGNED)), 0) + 1 FROM STOCK WHERE ST_CODE = @store AND ITC_DOCTYPE = @doctype AND ITC_DOCNO LIKE 'SV%' FOR UPDATE", row, True)).ToString("00000000", CultureInfo.InvariantCulture)
                            End If
                            newSerial += 1
                            row.ItcDocNo = newDocNo
                            ' Writes the generated number and serial back into the caller's
                            ' object, so the insert below, the verification record and the caller
                            ' all see them.
                            row.ItcSlNo = newSerial.ToString("000", CultureInfo.InvariantCulture)
                            Execute(connection, transaction, "INSERT INTO STOCK (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITD_DOCDT, ITC_BATCHNO, ITD_EXPDATE, ITC_MRPTYPE, ITN_MRP, ITN_ORIGINALMRP, " &
                                    "ITN_PRATE, ITC_PURTYPE, SU_CODE, TX_CODE, ITN_QTY, ITN_STRIP, ITN_PACK, PDN_BARCODE) VALUES (@store, @item, @docno, @doctype, @slno, @docdate, @batchno, @expdate, " &
                                    "@mrptype, @mrp, @originalmrp, @prate, @purtype, @supplier, @tax, @phyqty, @strip, @pack, @barcode)", row, False)
                        End If
                        ' Every row gets a verification record, whether or not its stock changed.
                        ' The old quantity is passed separately because Execute binds it as
                        ' @oldqty.
                        Execute(connection, transaction, "INSERT INTO STOCK_VERIFICATION (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITN_SYSQTY, ITN_PHYQTY, STC_DESC, USER_CODE, HO_CODE, SVD_DATE) " &
                                "VALUES (@store, @item, @docno, @doctype, @slno, @oldqty, @phyqty, @reason, @user, @hospital, NOW())", row, False, oldQty)
                        ' Example: a listed batch with 5 in stock counted as 7 writes type E,
                        ' adjusted 2, old 5, new 7. Counted as 5, it writes no adjustment. A
                        ' shortage is written as S, with the quantity still positive.
                        If row.PhysicalStock <> oldQty Then
                            Execute(connection, transaction, "INSERT INTO STOCK_ADJUSTMENT (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITC_TYPE, ITN_ADJQTY, ITN_OLDQTY, ITN_NEWQTY, STC_DESC, USER_CODE, HO_CODE, SAD_DATE) " &
                                    "VALUES (@store, @item, @docno, @doctype, @slno, IF(@phyqty > @oldqty, 'E', 'S'), ABS(@phyqty - @oldqty), @oldqty, @phyqty, @reason, @user, @hospital, NOW())", row, False, oldQty)
                        End If
                    Next
                    ' Commit runs only once every row has been written.
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                ' The log entry carries empty module and user codes. The caller only sees False.
                Call New GenFunction().AddToLogFile("Method : SaveStockVerification , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

        ''' <summary>Runs one statement of the save with the row's values as parameters; with scalar, returns the first value.</summary>
        Private Shared Function Execute(ByVal connection As MySqlConnection, ByVal transaction As MySqlTransaction, ByVal sql As String, ByVal row As StockVerificationDto, ByVal scalar As Boolean, Optional ByVal oldQty As Decimal = 0) As Object
            ' The command is created on the save's transaction, so its statement commits or rolls
            ' back with the rest of the save.
            Using command As New MySqlCommand(sql, connection, transaction)
                With command.Parameters
                    ' Every statement is given the same full set of parameters from the row, and
                    ' each SQL text uses only the names it contains.
                    .AddWithValue("@store", row.StoreCode)
                    .AddWithValue("@item", row.ItemCode)
                    .AddWithValue("@docno", row.ItcDocNo)
                    .AddWithValue("@doctype", row.ItcDocType)
                    .AddWithValue("@slno", row.ItcSlNo)
                    .AddWithValue("@docdate", row.ItdDocDate)
                    .AddWithValue("@batchno", row.ItcBatchNo)
                    .AddWithValue("@expdate", row.ItdExpDate)
                    .AddWithValue("@mrptype", row.ItcMrpType)
                    .AddWithValue("@mrp", row.ItnMrp)
                    .AddWithValue("@originalmrp", row.ItnOriginalMrp)
                    .AddWithValue("@prate", row.ItnPRate)
                    .AddWithValue("@purtype", row.ItcPurType)
                    .AddWithValue("@supplier", row.SupplierCode)
                    .AddWithValue("@tax", row.TaxCode)
                    ' The counted quantity becomes the stock, the verification's physical quantity
                    ' and, for adjustments, the new quantity.
                    .AddWithValue("@phyqty", row.PhysicalStock)
                    .AddWithValue("@strip", row.ItnStrip)
                    .AddWithValue("@pack", row.ItnPack)
                    .AddWithValue("@barcode", row.PdnBarCode)
                    .AddWithValue("@reason", row.stcDesc)
                    .AddWithValue("@user", row.UserCode)
                    .AddWithValue("@hospital", row.MhCode)
                    ' This is the value the save read under lock (0 for new batches), not the
                    ' object's ItnQty.
                    .AddWithValue("@oldqty", oldQty)
                End With
                ' Returns the first column of the first row, or Nothing when the query yields no
                ' row.
                If scalar Then Return command.ExecuteScalar()
                command.ExecuteNonQuery()
                Return Nothing
            End Using
        End Function

    End Class

End Namespace
