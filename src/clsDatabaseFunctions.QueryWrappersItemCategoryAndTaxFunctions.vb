' Holds the query and write helpers the class's data methods run through, along with reads and
' writes for items, item prices, categories and taxes. QueryDataset runs parameterised text SQL
' against gConnectionString and lets errors reach the caller, and QueryScalar takes the first cell
' of its first table; TryWrite runs a write and turns any exception into a logged row and a False
' result, and TryExecute feeds an inline statement through TryWrite. Reads therefore throw on
' failure while writes report it through their Boolean. The item queries share one select list,
' and every ID lookup gives 0 when no row matches.
Partial Public Class clsDatabaseFunctions

#Region "Helpers"

    ''' <summary>
    ''' The rows strSQL returns, its values given as parameters. Errors reach the caller.
    ''' </summary>
    Private Shared Function QueryDataset(ByVal strSQL As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        ' The connection string, not an open connection, is passed on each call, so nothing here
        ' groups two calls into one transaction.
        Return SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, aspParams)
    End Function

    ''' <summary>
    ''' The first column of the first row strSQL returns, or Nothing when it returns no row.
    ''' </summary>
    Private Shared Function QueryScalar(ByVal strSQL As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As Object
        ' The ParamArray is passed on as the array it arrived as.
        Dim ds As DataSet = QueryDataset(strSQL, aspParams)
        ' Only table 0 is examined; an empty result gives Nothing, which the lookup methods turn
        ' into 0.
        If ds.Tables(0).Rows.Count = 0 Then Return Nothing
        ' Any further rows and columns are ignored; a NULL cell comes back as DBNull.Value, which
        ' is not Nothing.
        Return ds.Tables(0).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Runs one write. True when it completed; any error is logged under strFunction and gives
    ''' False, as in the inserts and updates of the other pieces.
    ''' </summary>
    Private Shared Function TryWrite(ByVal strFunction As String, ByVal actWrite As Action) As Boolean
        ' Both direct SQL and clsDb* calls come through here, so every write shares this error
        ' handling.
        Try
            actWrite()
            ' Reached only when actWrite returns without throwing; a statement that matches no
            ' rows still counts as completed.
            Return True
        Catch ex As Exception
            ' The log row holds the time, the message, the caller's name and g_strMachine. An
            ' exception thrown by this logging call is not caught here and reaches the caller.
            clsDbxLoggingError.Insert(Now, ex.Message, strFunction, g_strMachine)
            ' The caller sees only False; the error detail survives only in the log.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs strSQL (an INSERT, UPDATE or DELETE) with its parameters through TryWrite.
    ''' </summary>
    Private Shared Function TryExecute(ByVal strFunction As String, ByVal strSQL As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As Boolean
        ' The lambda captures strSQL and aspParams and is run at once inside TryWrite, so an SQL
        ' error is logged under strFunction.
        Return TryWrite(strFunction, Sub() SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, strSQL, aspParams))
    End Function

#End Region

#Region "Items"

    ''' <summary>
    ''' Includes iCategory.CategoryDescription, so any query using this list must join iCategory.
    ''' </summary>
    Private Const cstrItemColumns As String = "iItem.ItemID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iItem.ItemCheckoutLength, " & _
        "iItem.ItemTrackedBySerialNumber, iItem.ItemTrackedByPallet, iItem.ItemTrackedByLot, iItem.ItemTrackedByDateCode, " & _
        "iItem.ItemUserRequirementByPO, iItem.ItemUserRequirementBySupplier, iItem.ItemUserRequirementByCustomer, iItem.ItemSupplierPartNo, " & _
        "iItem.ItemCategoryNo, iCategory.CategoryDescription, iItem.ItemManufacturerCompanyName, iItem.ItemSupplierCompanyName, " & _
        "iItem.ItemType, iItem.ItemIsInactive"

    ''' <summary>
    ''' The items whose number, category, type, alternative number, description and category number
    ''' start with the given texts (an empty text matches all), active or inactive as asked. Category
    ''' and type are the texts the combos show.
    ''' </summary>
    Public Shared Function ItemGetDataset(ByVal strItemNo As String, ByVal strCategory As String, ByVal strType As String, _
                                          ByVal strAltNo As String, ByVal strDescription As String, ByVal strCategoryNo As String, _
                                          ByVal blnIsInactive As Boolean) As DataSet
        ' Every text column is wrapped in ISNULL, and the left join keeps items without a
        ' category, whose description counts as "", so an empty filter matches them while "Tools"
        ' does not. Each filter is a prefix match: "AB" finds "AB12" but not "XAB".
        Return QueryDataset("SELECT " & cstrItemColumns & " FROM iItem LEFT OUTER JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID " & _
            "WHERE (ISNULL(iItem.ItemNo, '') LIKE @ItemNo + '%') AND (ISNULL(iCategory.CategoryDescription, '') LIKE @Category + '%') " & _
            "AND (ISNULL(iItem.ItemType, '') LIKE @ItemType + '%') AND (ISNULL(iItem.ItemAltNo, '') LIKE @ItemAltNo + '%') " & _
            "AND (ISNULL(iItem.ItemDescription, '') LIKE @ItemDescription + '%') AND (ISNULL(iItem.ItemCategoryNo, '') LIKE @ItemCategoryNo + '%') " & _
            "AND (iItem.ItemIsInactive = @ItemIsInactive) ORDER BY iItem.ItemNo", _
            New SqlClient.SqlParameter("@ItemNo", strItemNo), New SqlClient.SqlParameter("@Category", strCategory), _
            New SqlClient.SqlParameter("@ItemType", strType), New SqlClient.SqlParameter("@ItemAltNo", strAltNo), _
            New SqlClient.SqlParameter("@ItemDescription", strDescription), New SqlClient.SqlParameter("@ItemCategoryNo", strCategoryNo), _
            New SqlClient.SqlParameter("@ItemIsInactive", blnIsInactive))
    End Function

    Public Shared Function ItemGetDatasetByItemID(ByVal lngItemID As Long) As DataSet
        ' Every column of iItem for the one item; an empty table when the ID is unknown.
        Return QueryDataset("SELECT * FROM iItem WHERE (ItemID = @ItemID)", New SqlClient.SqlParameter("@ItemID", lngItemID))
    End Function

    ''' <summary>
    ''' The item with exactly this number, among the active or the inactive ones as asked.
    ''' </summary>
    Public Shared Function ItemGetDatasetByItemNo(ByVal strItemNo As String, ByVal blnIsInactive As Boolean) As DataSet
        ' Exact match; an item with this number but the other inactive flag is not returned.
        Return QueryDataset("SELECT * FROM iItem WHERE (ItemNo = @ItemNo) AND (ItemIsInactive = @ItemIsInactive)", _
            New SqlClient.SqlParameter("@ItemNo", strItemNo), New SqlClient.SqlParameter("@ItemIsInactive", blnIsInactive))
    End Function

    Public Shared Function ItemGetDatasetByAltItemNo(ByVal strAltItemNo As String, ByVal blnIsInactive As Boolean) As DataSet
        ' Same as ItemGetDatasetByItemNo, but matching the alternative number.
        Return QueryDataset("SELECT * FROM iItem WHERE (ItemAltNo = @ItemAltNo) AND (ItemIsInactive = @ItemIsInactive)", _
            New SqlClient.SqlParameter("@ItemAltNo", strAltItemNo), New SqlClient.SqlParameter("@ItemIsInactive", blnIsInactive))
    End Function

    ''' <summary>
    ''' Nothing when the item is not found (see ItemGetType).
    ''' </summary>
    Public Shared Function ItemGetTypeByItemID(ByVal lngItemID As Long) As String
        Return ItemGetType(lngItemID)
    End Function

    ''' <summary>
    ''' The arguments follow the item form: number, barcode text, alternative number, supplier part
    ''' number, description, category number, category, checkout length, manufacturer and supplier
    ''' (ID and name), the four tracking and three requirement flags, units and sizes, notes, type,
    ''' tax and the inactive flag.
    ''' </summary>
    Public Shared Function ItemInsert(ByVal strItemNo As String, ByVal strBarcodeNo As String, ByVal strAltNo As String, ByVal strSupplierPartNo As String, _
                                      ByVal strDescription As String, ByVal strCategoryNo As String, ByVal lngCategoryID As Long, ByVal intCheckoutLength As Integer, _
                                      ByVal lngManufacturerID As Long, ByVal strManufacturer As String, ByVal lngSupplierID As Long, ByVal strSupplier As String, _
                                      ByVal blnTrackSerialNumber As Boolean, ByVal blnTrackPallet As Boolean, ByVal blnTrackLot As Boolean, ByVal blnTrackDateCode As Boolean, _
                                      ByVal blnRequirePO As Boolean, ByVal blnRequireSupplier As Boolean, ByVal blnRequireCustomer As Boolean, _
                                      ByVal strUnitOfMeasure As String, ByVal strDimensionUnit As String, ByVal dblLength As Double, ByVal dblWidth As Double, _
                                      ByVal dblHeight As Double, ByVal strWeightUnit As String, ByVal dblWeight As Double, ByVal strNotes As String, _
                                      ByVal strItemType As String, ByVal lngTaxID As Long, ByVal blnIsInactive As Boolean) As Boolean
        ' clsDbiItem.Insert takes its thirty arguments in its own order, not this method's:
        ' lngCategoryID is this method's seventh parameter but its twenty-sixth argument, and
        ' strBarcodeNo goes last. The four Double measures are converted with CDec.
        Return TryWrite("ItemInsert", Sub() clsDbiItem.Insert(strItemNo, strAltNo, strDescription, intCheckoutLength, blnTrackSerialNumber, blnTrackPallet, _
            blnTrackLot, blnRequirePO, blnRequireSupplier, blnRequireCustomer, strUnitOfMeasure, strDimensionUnit, CDec(dblLength), CDec(dblWidth), _
            CDec(dblHeight), strWeightUnit, CDec(dblWeight), strNotes, strSupplierPartNo, lngManufacturerID, lngSupplierID, blnIsInactive, _
            blnTrackDateCode, strItemType, lngTaxID, lngCategoryID, strManufacturer, strSupplier, strCategoryNo, strBarcodeNo))
    End Function

    ''' <summary>
    ''' Rewrites every column of the item, with the arguments of ItemInsert.
    ''' </summary>
    Public Shared Function ItemUpdate(ByVal lngItemID As Long, ByVal strItemNo As String, ByVal strBarcodeNo As String, ByVal strAltNo As String, ByVal strSupplierPartNo As String, _
                                      ByVal strDescription As String, ByVal strCategoryNo As String, ByVal lngCategoryID As Long, ByVal intCheckoutLength As Integer, _
                                      ByVal lngManufacturerID As Long, ByVal strManufacturer As String, ByVal lngSupplierID As Long, ByVal strSupplier As String, _
                                      ByVal blnTrackSerialNumber As Boolean, ByVal blnTrackPallet As Boolean, ByVal blnTrackLot As Boolean, ByVal blnTrackDateCode As Boolean, _
                                      ByVal blnRequirePO As Boolean, ByVal blnRequireSupplier As Boolean, ByVal blnRequireCustomer As Boolean, _
                                      ByVal strUnitOfMeasure As String, ByVal strDimensionUnit As String, ByVal dblLength As Double, ByVal dblWidth As Double, _
                                      ByVal dblHeight As Double, ByVal strWeightUnit As String, ByVal dblWeight As Double, ByVal strNotes As String, _
                                      ByVal strItemType As String, ByVal lngTaxID As Long, ByVal blnIsInactive As Boolean) As Boolean
        ' The ID comes first, then the arguments in the same order as the call in ItemInsert; a
        ' change to one call's order must be made in both.
        Return TryWrite("ItemUpdate", Sub() clsDbiItem.Update(lngItemID, strItemNo, strAltNo, strDescription, intCheckoutLength, blnTrackSerialNumber, blnTrackPallet, _
            blnTrackLot, blnRequirePO, blnRequireSupplier, blnRequireCustomer, strUnitOfMeasure, strDimensionUnit, CDec(dblLength), CDec(dblWidth), _
            CDec(dblHeight), strWeightUnit, CDec(dblWeight), strNotes, strSupplierPartNo, lngManufacturerID, lngSupplierID, blnIsInactive, _
            blnTrackDateCode, strItemType, lngTaxID, lngCategoryID, strManufacturer, strSupplier, strCategoryNo, strBarcodeNo))
    End Function

    ''' <summary>
    ''' The items at or below their minimum stock (and whose minimum differs from their maximum),
    ''' whose number, category, type and description contain the given texts, by supplier.
    ''' </summary>
    Public Shared Function ItemLowStockGetDataset(ByVal strItemNo As String, ByVal strCategory As String, ByVal strType As String, ByVal strDescription As String) As DataSet
        ' Filters here are contains matches, unlike ItemGetDataset's prefixes, and the inner joins
        ' drop items with no inventory row, category or supplier company. An item is listed when
        ' its stock is at or below its minimum and the minimum differs from the maximum: stock 5,
        ' minimum 5, maximum 20 is listed, while minimum 0 and maximum 0 is not.
        Return QueryDataset("SELECT xCompanies.CompanyName, iItem.ItemNo, iItem.ItemSupplierPartNo, iItem.ItemDescription, iInventory.InventoryID, " & _
            "iCategory.CategoryID, iInventory.InventoryInStockQty, iInventory.InventoryMinStockQty, iInventory.InventoryMaxStockQty, " & _
            "iInventory.InventoryPackedQty, iInventory.InventoryReorderStockQty, iItem.ItemID, iItem.ItemType, iItem.ItemIsInactive, " & _
            "iCategory.CategoryDescription, iItem.iSupplierCompanyID FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
            "INNER JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID INNER JOIN xCompanies ON iItem.iSupplierCompanyID = xCompanies.CompanyID " & _
            "WHERE (iItem.ItemNo LIKE '%' + @ItemNo + '%') AND (iItem.ItemDescription LIKE '%' + @ItemDescription + '%') " & _
            "AND (iCategory.CategoryDescription LIKE '%' + @Category + '%') AND (iItem.ItemType LIKE '%' + @ItemType + '%') " & _
            "AND (iInventory.InventoryInStockQty <= iInventory.InventoryMinStockQty) AND (iInventory.InventoryMinStockQty <> iInventory.InventoryMaxStockQty) " & _
            "ORDER BY xCompanies.CompanyName", _
            New SqlClient.SqlParameter("@ItemNo", strItemNo), New SqlClient.SqlParameter("@ItemDescription", strDescription), _
            New SqlClient.SqlParameter("@Category", strCategory), New SqlClient.SqlParameter("@ItemType", strType))
    End Function

#End Region

#Region "Item Prices"

    ''' <summary>
    ''' Every price row of the item, the effective and newest first, so row 0 is the current price.
    ''' </summary>
    Public Shared Function ItemPriceGetDatasetByItemID(ByVal lngItemID As Long) As DataSet
        ' ItemPriceEffective DESC puts effective rows first, then the later effective date, then
        ' the higher ID breaks ties; if no row is effective, row 0 is the newest non-effective
        ' one, and an item with no prices gives an empty table.
        Return QueryDataset("SELECT * FROM iItemPrice WHERE (ItemID = @ItemID) ORDER BY ItemPriceEffective DESC, ItemPriceEffectiveDate DESC, ItemPriceID DESC", _
            New SqlClient.SqlParameter("@ItemID", lngItemID))
    End Function

    Public Shared Function ItemPriceInsert(ByVal lngItemID As Long, ByVal dtEffectiveDate As Date, ByVal dblCost As Double, ByVal dblAverageCost As Double, _
                                           ByVal dblSalePrice As Double, ByVal dblSalePriceLevel1 As Double, ByVal dblSalePriceLevel2 As Double, _
                                           ByVal dblSalePriceLevel3 As Double, ByVal dblSalePriceLevel4 As Double, ByVal dblSalePriceLevel5 As Double, _
                                           ByVal blnEffective As Boolean) As Boolean
        ' All seven money values are converted from Double with CDec before the insert.
        Return TryWrite("ItemPriceInsert", Sub() clsDbiItemPrice.Insert(lngItemID, dtEffectiveDate, CDec(dblCost), CDec(dblAverageCost), CDec(dblSalePrice), _
            CDec(dblSalePriceLevel1), CDec(dblSalePriceLevel2), CDec(dblSalePriceLevel3), CDec(dblSalePriceLevel4), CDec(dblSalePriceLevel5), blnEffective))
    End Function

    ''' <summary>
    ''' Sets only whether the price row is the effective one.
    ''' </summary>
    Public Shared Function ItemPriceUpdate(ByVal lngItemPriceID As Long, ByVal blnEffective As Boolean) As Boolean
        ' Only ItemPriceEffective is changed, through a parameter named after its column.
        Return TryWrite("ItemPriceUpdate", Sub() clsDbiItemPrice.Update(lngItemPriceID, New SqlClient.SqlParameter("@ItemPriceEffective", blnEffective)))
    End Function

#End Region

#Region "Categories"

    Public Shared Function iCategoryGetDataset() As DataSet
        ' Only the ID and description, in alphabetical order of description.
        Return QueryDataset("SELECT CategoryID, CategoryDescription FROM iCategory ORDER BY CategoryDescription")
    End Function

    Public Shared Function iCategoryGetDatasetByCategoryID(ByVal lngCategoryID As Long) As DataSet
        ' The same two columns for one category; an empty table when the ID is unknown.
        Return QueryDataset("SELECT CategoryID, CategoryDescription FROM iCategory WHERE (CategoryID = @CategoryID)", _
            New SqlClient.SqlParameter("@CategoryID", lngCategoryID))
    End Function

    Public Shared Function iCategoryInsert(ByVal strDescription As String) As Boolean
        ' Writes only the description; no check for an existing one is made here.
        Return TryExecute("iCategoryInsert", "INSERT INTO iCategory (CategoryDescription) VALUES (@CategoryDescription)", _
            New SqlClient.SqlParameter("@CategoryDescription", strDescription))
    End Function

    Public Shared Function iCategoryUpdate(ByVal lngCategoryID As Long, ByVal strDescription As String) As Boolean
        ' True also when no category has this ID.
        Return TryExecute("iCategoryUpdate", "UPDATE iCategory SET CategoryDescription = @CategoryDescription WHERE (CategoryID = @CategoryID)", _
            New SqlClient.SqlParameter("@CategoryDescription", strDescription), New SqlClient.SqlParameter("@CategoryID", lngCategoryID))
    End Function

    ''' <summary>
    ''' The ID of the category with exactly this description, or 0.
    ''' </summary>
    Public Shared Function CategoryGetID(ByVal strDescription As String) As Long
        ' Exact match; with repeated descriptions the first row returned gives the ID.
        Dim objID As Object = QueryScalar("SELECT CategoryID FROM iCategory WHERE (CategoryDescription = @CategoryDescription)", _
            New SqlClient.SqlParameter("@CategoryDescription", strDescription))
        ' Nothing from QueryScalar, meaning no row, becomes 0.
        Return If(objID Is Nothing, 0, CLng(objID))
    End Function

    Public Shared Function getCategoryID(ByVal strDescription As String) As Long
        ' Same result as CategoryGetID.
        Return CategoryGetID(strDescription)
    End Function

#End Region

#Region "Taxes"

    Public Shared Function iTaxGetDataset() As DataSet
        ' Ascending by amount.
        Return QueryDataset("SELECT TaxID, TaxAmount FROM iTax ORDER BY TaxAmount")
    End Function

    Public Shared Function iTaxInsert(ByVal dblTaxAmount As Double) As Boolean
        ' No check for an existing amount is made here, so the same amount can be inserted twice.
        Return TryExecute("iTaxInsert", "INSERT INTO iTax (TaxAmount) VALUES (@TaxAmount)", New SqlClient.SqlParameter("@TaxAmount", dblTaxAmount))
    End Function

    Public Shared Function iTaxDelete(ByVal lngTaxID As Long) As Boolean
        ' True also when no row has this ID; False, with the error logged, when the database
        ' rejects the delete.
        Return TryExecute("iTaxDelete", "DELETE FROM iTax WHERE (TaxID = @TaxID)", New SqlClient.SqlParameter("@TaxID", lngTaxID))
    End Function

    ''' <summary>
    ''' The ID of the tax of exactly this amount (percent), or 0.
    ''' </summary>
    Public Shared Function iTaxGetID(ByVal dblTaxAmount As Double) As Long
        ' The amount must equal the stored value exactly: 10 does not find a row stored as 10.5.
        Dim objID As Object = QueryScalar("SELECT TaxID FROM iTax WHERE (TaxAmount = @TaxAmount)", New SqlClient.SqlParameter("@TaxAmount", dblTaxAmount))
        ' Nothing from QueryScalar, meaning no row, becomes 0.
        Return If(objID Is Nothing, 0, CLng(objID))
    End Function

    Public Shared Function getTaxID(ByVal dblTaxAmount As Double) As Long
        ' Same result as iTaxGetID.
        Return iTaxGetID(dblTaxAmount)
    End Function

#End Region

End Class
