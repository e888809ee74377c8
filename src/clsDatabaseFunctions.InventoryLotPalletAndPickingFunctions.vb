' Database functions for stock rows (iInventory), their tracking rows (iInventoryItemTracking),
' lots, pallets, pending picks and stock-take records. Reads go through QueryDataset or
' QueryScalar with SqlParameters. Writes go either through TryWrite, which is handed a lambda
' calling a clsDbi* class, or through TryExecute with SQL text, and the Boolean each returns is
' passed back to the caller. Text filters are prefix matches built as LIKE @p + '%', so an empty
' text matches every row. Tracking rows hang off stock rows by InventoryID, and pending picks hang
' off tracking rows by InventoryItemTrackingID.
Partial Public Class clsDatabaseFunctions

#Region "Inventory"

    ''' <summary>
    ''' The stock rows of one site and location whose item number and description start with the
    ''' given texts, active or not as asked. The callers' grids take the columns by position: the
    ''' select flag, inventory and item IDs, item number, quantities, site and location.
    ''' </summary>
    Public Shared Function InventoryGetDataset(ByVal strItemNo As String, ByVal strItemDescription As String, ByVal lngSiteID As Long, _
                                               ByVal lngLocationID As Long, ByVal blnIsActive As Boolean) As DataSet
        ' The match is by prefix: "AB" finds "AB12" but not "XAB". The ISNULL keeps items without
        ' a description when the description filter is empty, while a NULL item number never
        ' matches. Wildcard characters typed into a filter act as wildcards in the pattern.
        Return QueryDataset("SELECT iInventory.InventoryItemTrackingSelect, iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, iInventory.InventoryInStockQty, " & _
            "iInventory.InventoryMinStockQty, iInventory.InventoryMaxStockQty, iInventory.InventoryReorderStockQty, iInventory.InventoryPackedQty, " & _
            "iSite.SiteName, iLocation.LocationName FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
            "INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID INNER JOIN iSite ON iLocation.SiteID = iSite.SiteID " & _
            "WHERE (iItem.ItemNo LIKE @ItemNo + '%') AND (ISNULL(iItem.ItemDescription, '') LIKE @ItemDescription + '%') AND (iLocation.SiteID = @SiteID) " & _
            "AND (iInventory.LocationID = @LocationID) AND (iInventory.InventoryIsActive = @InventoryIsActive) ORDER BY iItem.ItemNo", _
            New SqlClient.SqlParameter("@ItemNo", strItemNo), New SqlClient.SqlParameter("@ItemDescription", strItemDescription), _
            New SqlClient.SqlParameter("@SiteID", lngSiteID), New SqlClient.SqlParameter("@LocationID", lngLocationID), _
            New SqlClient.SqlParameter("@InventoryIsActive", blnIsActive))
    End Function

    Public Shared Function InventoryGetDatasetByInventoryID(ByVal lngInventoryID As Long) As DataSet
        ' Returns every column of the one stock row, or an empty table when the ID is unknown.
        Return QueryDataset("SELECT * FROM iInventory WHERE (InventoryID = @InventoryID)", New SqlClient.SqlParameter("@InventoryID", lngInventoryID))
    End Function

    ''' <summary>
    ''' The stock row of the item at this site and location, active or not.
    ''' </summary>
    Public Shared Function InventoryGetDatasetByItemIDSiteIDLocationID(ByVal lngItemID As Long, ByVal lngSiteID As Long, ByVal lngLocationID As Long) As DataSet
        ' The site is checked through the location's SiteID. A location that belongs to another
        ' site therefore gives no rows, even though LocationID alone already picks the location.
        ' No active flag is tested here.
        Return QueryDataset("SELECT iInventory.* FROM iInventory INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
            "WHERE (iInventory.ItemID = @ItemID) AND (iLocation.SiteID = @SiteID) AND (iInventory.LocationID = @LocationID)", _
            New SqlClient.SqlParameter("@ItemID", lngItemID), New SqlClient.SqlParameter("@SiteID", lngSiteID), _
            New SqlClient.SqlParameter("@LocationID", lngLocationID))
    End Function

    ''' <summary>
    ''' Adds an active stock row for the item at the location, with the in-stock, minimum,
    ''' maximum, reorder and pack quantities given.
    ''' </summary>
    Public Shared Function InventoryInsert(ByVal lngItemID As Long, ByVal intInStockQty As Integer, ByVal intMinStockQty As Integer, _
                                           ByVal intMaxStockQty As Integer, ByVal intReorderStockQty As Integer, ByVal intPackedQty As Integer, _
                                           ByVal lngLocationID As Long) As Boolean
        ' The arguments go to clsDbiInventory.Insert in a different order from this method's
        ' parameters, with two fixed Boolean values among them. A change to either signature needs
        ' this call checked.
        Return TryWrite("InventoryInsert", Sub() clsDbiInventory.Insert(intMinStockQty, intMaxStockQty, intReorderStockQty, intPackedQty, lngItemID, False, _
            intInStockQty, lngLocationID, True))
    End Function

    Public Shared Function InventoryInStockQtyUpdate(ByVal lngInventoryID As Long, ByVal intInStockQty As Integer) As Boolean
        ' Only the in-stock quantity is passed as a named parameter. The other columns of the row
        ' are not part of this call.
        Return TryWrite("InventoryInStockQtyUpdate", Sub() clsDbiInventory.Update(lngInventoryID, New SqlClient.SqlParameter("@InventoryInStockQty", intInStockQty)))
    End Function

    ''' <summary>
    ''' The item's stock over all its locations, which a build may use.
    ''' </summary>
    Public Shared Function InventoryGetBuildCurrentQuantity(ByVal lngItemID As Long) As Integer
        ' The sum covers every location and site and both active and inactive rows: stock rows of
        ' 5 and 7 give 12. ISNULL turns the NULL SUM of an item with no stock rows into 0, so CInt
        ' never sees DBNull.
        Return CInt(QueryScalar("SELECT ISNULL(SUM(InventoryInStockQty), 0) FROM iInventory WHERE (ItemID = @ItemID)", New SqlClient.SqlParameter("@ItemID", lngItemID)))
    End Function

#End Region

#Region "Inventory Item Tracking"

    ''' <summary>
    ''' The tracking rows (serial, pallet, lot, date code, quantities) of the stock rows of one site
    ''' and location, whose serial number, item number, description, pallet, lot and date code start
    ''' with the given texts.
    ''' </summary>
    Public Shared Function InventoryItemTrackingGetDataset(ByVal strSerialNumber As String, ByVal strItemNo As String, ByVal strItemDescription As String, _
                                                           ByVal strPallet As String, ByVal strLot As String, ByVal strDateCode As String, _
                                                           ByVal lngSiteID As Long, ByVal lngLocationID As Long, ByVal blnIsActive As Boolean) As DataSet
        ' The result is assigned to the function name so that the table can be renamed before
        ' returning. The LEFT JOINs keep tracking rows without a pallet or lot, and ISNULL lets
        ' those rows match empty pallet and lot filters. No ORDER BY is given, so the row order is
        ' not fixed.
        InventoryItemTrackingGetDataset = QueryDataset("SELECT iInventory.InventoryItemTrackingSelect, iInventoryItemTracking.InventoryItemTrackingID, iInventoryItemTracking.InventoryID, " & _
            "iInventory.ItemID, iItem.ItemNo, iInventoryItemTracking.SerialNumber, iInventoryItemTracking.PalletID, iPallet.PalletDescription, " & _
            "iInventoryItemTracking.LotID, iLot.LotDescription, iInventoryItemTracking.DateCode, iInventoryItemTracking.Quantity, iInventoryItemTracking.CheckOutQuantity " & _
            "FROM iInventoryItemTracking INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " & _
            "INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
            "LEFT OUTER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID LEFT OUTER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID " & _
            "WHERE (ISNULL(iInventoryItemTracking.SerialNumber, '') LIKE @SerialNumber + '%') AND (iItem.ItemNo LIKE @ItemNo + '%') " & _
            "AND (ISNULL(iItem.ItemDescription, '') LIKE @ItemDescription + '%') AND (ISNULL(iPallet.PalletDescription, '') LIKE @Pallet + '%') " & _
            "AND (ISNULL(iLot.LotDescription, '') LIKE @Lot + '%') AND (ISNULL(iInventoryItemTracking.DateCode, '') LIKE @DateCode + '%') " & _
            "AND (iLocation.SiteID = @SiteID) AND (iInventory.LocationID = @LocationID) AND (iInventory.InventoryIsActive = @InventoryIsActive)", _
            New SqlClient.SqlParameter("@SerialNumber", strSerialNumber), New SqlClient.SqlParameter("@ItemNo", strItemNo), _
            New SqlClient.SqlParameter("@ItemDescription", strItemDescription), New SqlClient.SqlParameter("@Pallet", strPallet), _
            New SqlClient.SqlParameter("@Lot", strLot), New SqlClient.SqlParameter("@DateCode", strDateCode), _
            New SqlClient.SqlParameter("@SiteID", lngSiteID), New SqlClient.SqlParameter("@LocationID", lngLocationID), _
            New SqlClient.SqlParameter("@InventoryIsActive", blnIsActive))
        ' Callers can reach this table by name. A SELECT always yields a table, even with no rows,
        ' so Tables(0) exists.
        InventoryItemTrackingGetDataset.Tables(0).TableName = "iInventoryItemTracking"
    End Function

    Public Shared Function InventoryItemTrackingGetDatasetByInventoryID(ByVal lngInventoryID As Long) As DataSet
        ' Every tracking row of the stock row, all columns.
        Return QueryDataset("SELECT * FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID)", New SqlClient.SqlParameter("@InventoryID", lngInventoryID))
    End Function

    Public Shared Function InventoryItemTrackingGetDatasetByInventoryItemTrackingID(ByVal lngInventoryItemTrackingID As Long) As DataSet
        ' All columns of at most the one tracking row with this ID.
        Return QueryDataset("SELECT * FROM iInventoryItemTracking WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)", _
            New SqlClient.SqlParameter("@InventoryItemTrackingID", lngInventoryItemTrackingID))
    End Function

    ''' <summary>
    ''' The tracking row of the stock row with exactly this serial number, pallet, lot and date code
    ''' (an empty serial number or date code also finds one stored as NULL).
    ''' </summary>
    Public Shared Function InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(ByVal lngInventoryID As Long, ByVal strSerialNumber As String, _
                                                                                                    ByVal lngPalletID As Long, ByVal lngLotID As Long, _
                                                                                                    ByVal strDateCode As String) As DataSet
        ' Nothing is turned into "" so that it matches the ISNULL side: a Nothing or "" serial
        ' finds a stored NULL. Pallet and lot are compared with =, so a row whose PalletID or
        ' LotID is NULL is never found by this query.
        Return QueryDataset("SELECT * FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID) AND (ISNULL(SerialNumber, '') = @SerialNumber) " & _
            "AND (PalletID = @PalletID) AND (LotID = @LotID) AND (ISNULL(DateCode, '') = @DateCode)", _
            New SqlClient.SqlParameter("@InventoryID", lngInventoryID), New SqlClient.SqlParameter("@SerialNumber", If(strSerialNumber, "")), _
            New SqlClient.SqlParameter("@PalletID", lngPalletID), New SqlClient.SqlParameter("@LotID", lngLotID), _
            New SqlClient.SqlParameter("@DateCode", If(strDateCode, "")))
    End Function

    Public Shared Function InventoryItemTrackingInsert(ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long, _
                                                       ByVal lngLotID As Long, ByVal strDateCode As String, ByVal intQuantity As Integer, _
                                                       ByVal intCheckOutQuantity As Integer) As Boolean
        ' Quantity goes before the date code in clsDbiInventoryItemTracking.Insert, the reverse of
        ' this method's parameter order.
        Return TryWrite("InventoryItemTrackingInsert", Sub() clsDbiInventoryItemTracking.Insert(lngInventoryID, strSerialNumber, lngPalletID, lngLotID, _
            intQuantity, strDateCode, intCheckOutQuantity))
    End Function

    Public Shared Function InventoryItemTrackingUpdateQuantity(ByVal lngInventoryItemTrackingID As Long, ByVal intQuantity As Integer) As Boolean
        ' Only Quantity is set. CheckOutQuantity and the other columns are not passed.
        Return TryWrite("InventoryItemTrackingUpdateQuantity", Sub() clsDbiInventoryItemTracking.Update(lngInventoryItemTrackingID, _
            New SqlClient.SqlParameter("@Quantity", intQuantity)))
    End Function

    ''' <summary>
    ''' The quantity of the tracking row, or 0 when there is none.
    ''' </summary>
    Public Shared Function GetInventoryItemTrackingQty(ByVal lngInventoryItemTrackingID As Long) As Integer
        Dim objQty As Object = QueryScalar("SELECT Quantity FROM iInventoryItemTracking WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)", _
            New SqlClient.SqlParameter("@InventoryItemTrackingID", lngInventoryItemTrackingID))
        ' A missing row (Nothing) and a NULL quantity (DBNull) both come back as 0, so 0 does not
        ' tell an empty row from an absent one.
        Return If(objQty Is Nothing OrElse IsDBNull(objQty), 0, CInt(objQty))
    End Function

#End Region

#Region "Lots and Pallets"

    Public Shared Function LotGetDataset() As DataSet
        ' All lots, sorted by description for display.
        Return QueryDataset("SELECT LotID, LotDescription FROM iLot ORDER BY LotDescription")
    End Function

    Public Shared Function LotGetDatasetByLotID(ByVal lngLotID As Long) As DataSet
        Return QueryDataset("SELECT LotID, LotDescription FROM iLot WHERE (LotID = @LotID)", New SqlClient.SqlParameter("@LotID", lngLotID))
    End Function

    Public Shared Function LotGetDatasetByLotName(ByVal strLot As String) As DataSet
        ' Exact match on the description. LotInsert does not check for an existing name, so this
        ' lookup is how a caller can tell whether the lot already exists.
        Return QueryDataset("SELECT LotID, LotDescription FROM iLot WHERE (LotDescription = @LotDescription)", New SqlClient.SqlParameter("@LotDescription", strLot))
    End Function

    Public Shared Function LotInsert(ByVal strLot As String) As Boolean
        ' Only the description is given, so LotID must be filled in by the database.
        Return TryExecute("LotInsert", "INSERT INTO iLot (LotDescription) VALUES (@LotDescription)", New SqlClient.SqlParameter("@LotDescription", strLot))
    End Function

    Public Shared Function LotUpdate(ByVal lngLotID As Long, ByVal strLot As String) As Boolean
        ' Renames the lot in place. Tracking rows keep pointing at the same LotID.
        Return TryExecute("LotUpdate", "UPDATE iLot SET LotDescription = @LotDescription WHERE (LotID = @LotID)", _
            New SqlClient.SqlParameter("@LotDescription", strLot), New SqlClient.SqlParameter("@LotID", lngLotID))
    End Function

    Public Shared Function LotDelete(ByVal lngLotID As Long) As Boolean
        ' Deletes by ID alone. Whether tracking rows still refer to the lot is not checked here.
        Return TryExecute("LotDelete", "DELETE FROM iLot WHERE (LotID = @LotID)", New SqlClient.SqlParameter("@LotID", lngLotID))
    End Function

    Public Shared Function PalletGetDataset() As DataSet
        ' All pallets, sorted by description for display.
        Return QueryDataset("SELECT PalletID, PalletDescription FROM iPallet ORDER BY PalletDescription")
    End Function

    Public Shared Function PalletGetDatasetByPalletID(ByVal lngPalletID As Long) As DataSet
        Return QueryDataset("SELECT PalletID, PalletDescription FROM iPallet WHERE (PalletID = @PalletID)", New SqlClient.SqlParameter("@PalletID", lngPalletID))
    End Function

    Public Shared Function PalletGetDatasetByPalletName(ByVal strPallet As String) As DataSet
        ' Exact match on the description, used the same way as the lot lookup by name.
        Return QueryDataset("SELECT PalletID, PalletDescription FROM iPallet WHERE (PalletDescription = @PalletDescription)", _
            New SqlClient.SqlParameter("@PalletDescription", strPallet))
    End Function

    Public Shared Function PalletInsert(ByVal strPallet As String) As Boolean
        ' Only the description is given, so PalletID must be filled in by the database.
        Return TryExecute("PalletInsert", "INSERT INTO iPallet (PalletDescription) VALUES (@PalletDescription)", New SqlClient.SqlParameter("@PalletDescription", strPallet))
    End Function

    Public Shared Function PalletUpdate(ByVal lngPalletID As Long, ByVal strPallet As String) As Boolean
        ' Renames the pallet. Tracking rows keep the same PalletID.
        Return TryExecute("PalletUpdate", "UPDATE iPallet SET PalletDescription = @PalletDescription WHERE (PalletID = @PalletID)", _
            New SqlClient.SqlParameter("@PalletDescription", strPallet), New SqlClient.SqlParameter("@PalletID", lngPalletID))
    End Function

    Public Shared Function PalletDelete(ByVal lngPalletID As Long) As Boolean
        ' Deletes by ID alone, with no check of tracking rows here.
        Return TryExecute("PalletDelete", "DELETE FROM iPallet WHERE (PalletID = @PalletID)", New SqlClient.SqlParameter("@PalletID", lngPalletID))
    End Function

#End Region

#Region "Building, picking and stock take"

    ''' <summary>
    ''' Records the quantity of the tracking row a build takes.
    ''' </summary>
    Public Shared Function TempItemInsert(ByVal lngInventoryItemTrackingID As Long, ByVal intQuantitySelected As Integer) As Boolean
        ' The quantity goes to clsDbiTempItem.Insert before the tracking ID, the reverse of this
        ' method's parameters.
        Return TryWrite("TempItemInsert", Sub() clsDbiTempItem.Insert(intQuantitySelected, lngInventoryItemTrackingID))
    End Function

    Public Shared Function TempInventoryItemTrackingInsert(ByVal lngInventoryItemTrackingID As Long, ByVal blnSelected As Boolean) As Boolean
        ' Stores the chosen flag for one tracking row through clsDbiTempInventoryItemTracking.
        Return TryWrite("TempInventoryItemTrackingInsert", Sub() clsDbiTempInventoryItemTracking.Insert(lngInventoryItemTrackingID, blnSelected))
    End Function

    ''' <summary>
    ''' The pending picks with their item, in the column order of the pick grid: pick, tracking and
    ''' item IDs, item number, picked and back-ordered quantities.
    ''' </summary>
    Public Shared Function iTempPickGetDataset() As DataSet
        ' The inner joins leave out a pending pick whose tracking row, stock row or item no longer
        ' exists. No ORDER BY is given.
        Return QueryDataset("SELECT iTempPick.TempPickID, iTempPick.InventoryItemTrackingID, iInventory.ItemID, iItem.ItemNo, iTempPick.TempPickQty, " & _
            "iTempPick.TempBackOrderQty FROM iTempPick INNER JOIN iInventoryItemTracking ON iTempPick.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " & _
            "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID")
    End Function

    Public Shared Function iTempPickByInventoryItemTrackingIDGetDataset(ByVal lngInventoryItemTrackingID As Long) As DataSet
        ' All pending picks of one tracking row. An empty table means none is recorded yet.
        Return QueryDataset("SELECT * FROM iTempPick WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)", _
            New SqlClient.SqlParameter("@InventoryItemTrackingID", lngInventoryItemTrackingID))
    End Function

    Public Shared Function iTempPickInsert(ByVal lngInventoryItemTrackingID As Long, ByVal intTempPickQty As Integer, ByVal intTempBackOrderQty As Integer) As Boolean
        ' Both the picked and the back-ordered quantity are stored on the new pending pick.
        Return TryWrite("iTempPickInsert", Sub() clsDbiTempPick.Insert(lngInventoryItemTrackingID, intTempPickQty, intTempBackOrderQty))
    End Function

    Public Shared Function iTempPickUpdate(ByVal lngTempPickID As Long, ByVal intTempPickQty As Integer, ByVal intTempBackOrderQty As Integer) As Boolean
        ' Both quantities are overwritten together, so a caller changing one must pass the other's
        ' current value.
        Return TryWrite("iTempPickUpdate", Sub() clsDbiTempPick.Update(lngTempPickID, New SqlClient.SqlParameter("@TempPickQty", intTempPickQty), _
            New SqlClient.SqlParameter("@TempBackOrderQty", intTempBackOrderQty)))
    End Function

    Public Shared Function iStockTakeLevelInsert(ByVal lngInventoryID As Long, ByVal intPrevious As Integer, ByVal intCurrent As Integer, ByVal dtDateStamp As Date) As Boolean
        ' The caller supplies the previous and current levels and the date stamp. Nothing here
        ' reads the stock row or the clock, and iInventory itself is not changed.
        Return TryExecute("iStockTakeLevelInsert", "INSERT INTO iStockTakeLevel (InventoryID, StockTakeLevelPrevious, StockTakeLevelCurrent, StockTakeLevelDateStamp) " & _
            "VALUES (@InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)", _
            New SqlClient.SqlParameter("@InventoryID", lngInventoryID), New SqlClient.SqlParameter("@StockTakeLevelPrevious", intPrevious), _
            New SqlClient.SqlParameter("@StockTakeLevelCurrent", intCurrent), New SqlClient.SqlParameter("@StockTakeLevelDateStamp", dtDateStamp))
    End Function

#End Region

End Class
