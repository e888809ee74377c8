Partial Friend NotInheritable Class clsDbiInventory

#Region "Helpers"

    ''' <summary>
    ''' Builds a command on cnn with one parameter per pair of name and value.
    ''' </summary>
    Private Shared Function BizCommand(ByVal cnn As SqlClient.SqlConnection, ByVal strSQL As String, ByVal aobjParams() As Object) As SqlClient.SqlCommand
        BizCommand = New SqlClient.SqlCommand(strSQL, cnn)
        For i As Integer = 0 To aobjParams.Length - 2 Step 2
            BizCommand.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
        Next
    End Function

    ''' <summary>
    ''' The first value of a query as Long; 0 when no row comes back or the value is NULL.
    ''' </summary>
    Private Shared Function BizLong(ByVal strSQL As String, ByVal ParamArray aobjParams() As Object) As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            cnn.Open()
            objValue = BizCommand(cnn, strSQL, aobjParams).ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

    Private Shared Sub BizExecute(ByVal strSQL As String, ByVal ParamArray aobjParams() As Object)
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            cnn.Open()
            BizCommand(cnn, strSQL, aobjParams).ExecuteNonQuery()
            cnn.Close()
        End Using
    End Sub

    ' Active inventory of an item at the locations of a site, oldest record first.
    Private Const ItemSiteFrom As String = "FROM iInventory INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
        "WHERE (iInventory.ItemID = @ItemID) AND (iLocation.SiteID = @SiteID) AND (iInventory.InventoryIsActive = 1) ORDER BY iInventory.InventoryID"

#End Region

#Region "Lookups"

    ''' <summary>
    ''' The active stock records of an item (by item number) with their locations: InventoryID,
    ''' LocationID, LocationName. One row per location that holds the item.
    ''' </summary>
    Friend Shared Function GetLocations(ByVal strItemNo As String) As DataSet
        Return BizFill("iInventory", "SELECT iInventory.InventoryID, iInventory.LocationID, iLocation.LocationName " & _
            "FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
            "WHERE (iItem.ItemNo = @ItemNo) AND (iInventory.InventoryIsActive = 1) ORDER BY iLocation.LocationName", "@ItemNo", strItemNo)
    End Function

    ''' <summary>
    ''' The active locations of a site: LocationID, LocationName.
    ''' </summary>
    Friend Shared Function GetLocations(ByVal lngSiteID As Long) As DataSet
        Return BizFill("iInventory", "SELECT LocationID, LocationName FROM iLocation WHERE (SiteID = @SiteID) AND (LocationIsActive = 1) ORDER BY LocationName", _
            "@SiteID", lngSiteID)
    End Function

    ''' <summary>
    ''' The location of the item's first active stock record in the site, or 0.
    ''' </summary>
    Friend Shared Function GetLocationID(ByVal lngItemID As Long, ByVal lngSiteID As Long) As Long
        Return BizLong("SELECT iInventory.LocationID " & ItemSiteFrom, "@ItemID", lngItemID, "@SiteID", lngSiteID)
    End Function

    ''' <summary>
    ''' The location of a stock record, or 0.
    ''' </summary>
    Friend Shared Function GetLocationID(ByVal lngInventoryID As Long) As Long
        Return GetLocationIDByInventoryID(lngInventoryID)
    End Function

    Friend Shared Function GetLocationIDByInventoryID(ByVal lngInventoryID As Long) As Long
        Return BizLong("SELECT LocationID FROM iInventory WHERE (InventoryID = @InventoryID)", "@InventoryID", lngInventoryID)
    End Function

    ''' <summary>
    ''' The item's first active stock record in the site, or 0.
    ''' </summary>
    Friend Shared Function GetInventoryID(ByVal lngItemID As Long, ByVal lngSiteID As Long) As Long
        Return BizLong("SELECT iInventory.InventoryID " & ItemSiteFrom, "@ItemID", lngItemID, "@SiteID", lngSiteID)
    End Function

    ''' <summary>
    ''' The item's first active stock record in the site (0 when none); intQty receives its
    ''' in-stock quantity (0 when none).
    ''' </summary>
    Friend Shared Function GetID(ByVal lngSiteID As Long, ByVal lngItemID As Long, ByRef intQty As Integer) As Long
        Dim ds As DataSet = BizFill("iInventory", "SELECT iInventory.InventoryID, ISNULL(iInventory.InventoryInStockQty, 0) AS InventoryInStockQty " & ItemSiteFrom, _
            "@ItemID", lngItemID, "@SiteID", lngSiteID)
        intQty = 0
        If ds.Tables(0).Rows.Count = 0 Then Return 0
        intQty = CInt(ds.Tables(0).Rows(0)("InventoryInStockQty"))
        Return CLng(ds.Tables(0).Rows(0)("InventoryID"))
    End Function

    ''' <summary>
    ''' The item's in-stock quantity over all its active stock records.
    ''' </summary>
    Friend Shared Function GetCurrentStockLevel(ByVal lngItemID As Long) As Integer
        Return CInt(BizLong("SELECT SUM(InventoryInStockQty) FROM iInventory WHERE (ItemID = @ItemID) AND (InventoryIsActive = 1)", "@ItemID", lngItemID))
    End Function

#End Region

#Region "Updates"

    ''' <summary>
    ''' Deactivates every stock record at a location (the location itself is deactivated by the caller).
    ''' </summary>
    Friend Shared Sub DeactivateLocation(ByVal lngLocationID As Long)
        BizExecute("UPDATE iInventory SET InventoryIsActive = 0 WHERE (LocationID = @LocationID)", "@LocationID", lngLocationID)
    End Sub

    ''' <summary>
    ''' Marks active every stock record whose active flag was never set.
    ''' </summary>
    Friend Shared Sub SetActiveTrueIfNull()
        BizExecute("UPDATE iInventory SET InventoryIsActive = 1 WHERE (InventoryIsActive IS NULL)")
    End Sub

#End Region

#Region "Data sets"

    ' Tracking rows with their item, pallet, lot, location and site.
    Private Const TrackingSelect As String = "SELECT iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, iItem.ItemDescription, " & _
        "iInventoryItemTracking.InventoryItemTrackingID, ISNULL(iInventoryItemTracking.SerialNumber, '') AS SerialNumber, " & _
        "ISNULL(iInventoryItemTracking.PalletID, 0) AS PalletID, ISNULL(iPallet.PalletDescription, '') AS PalletDescription, " & _
        "ISNULL(iInventoryItemTracking.LotID, 0) AS LotID, ISNULL(iLot.LotDescription, '') AS LotDescription, " & _
        "iInventoryItemTracking.DateCode, iInventoryItemTracking.Quantity, iLocation.LocationName, iSite.SiteName " & _
        "FROM iInventoryItemTracking INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " & _
        "INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
        "LEFT OUTER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID LEFT OUTER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID " & _
        "LEFT OUTER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID LEFT OUTER JOIN iSite ON iLocation.SiteID = iSite.SiteID "

    ''' <summary>
    ''' The tracking rows of a scanned serial number whose quantity is at least intMinQuantity (0:
    ''' also rows already issued), with ItemID, ItemNo, ItemDescription, SerialNumber, PalletID,
    ''' PalletDescription, LotID and LotDescription.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strSerialNumber As String, ByVal intMinQuantity As Integer) As DataSet
        Return BizFill("iInventory", TrackingSelect & "WHERE (iInventoryItemTracking.SerialNumber = @SerialNumber) AND (ISNULL(iInventoryItemTracking.Quantity, 0) >= @Quantity) " & _
            "ORDER BY iInventoryItemTracking.Quantity DESC, iInventoryItemTracking.InventoryItemTrackingID", _
            "@SerialNumber", strSerialNumber, "@Quantity", intMinQuantity)
    End Function

    ''' <summary>
    ''' Stock of an item at a site (by name), at one location (by name; "" for all), for the item
    ''' inventory report: the tracking rows that hold stock.
    ''' </summary>
    Friend Shared Function GetDataSetItemReport(ByVal strItemNumber As String, ByVal strSiteName As String, ByVal strLocationName As String) As DataSet
        Return BizFill("iInventory", TrackingSelect & "WHERE (iItem.ItemNo = @ItemNo) AND (iSite.SiteName = @SiteName) AND ((@LocationName = '') OR (iLocation.LocationName = @LocationName)) " & _
            "AND (iInventoryItemTracking.Quantity > 0) ORDER BY iLocation.LocationName, iInventoryItemTracking.SerialNumber", _
            "@ItemNo", strItemNumber, "@SiteName", strSiteName, "@LocationName", If(strLocationName, ""))
    End Function

    ''' <summary>
    ''' Active stock records at a site (by name) and location (by name; "" for all) for the
    ''' inventory report. strQuantityQuery is an operator and a number ("&gt;=10") filtering the
    ''' in-stock quantity; anything else filters nothing. The category chosen on the report form
    ''' (gCategory, "" for all) applies too.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strSiteName As String, ByVal strLocationName As String, ByVal strQuantityQuery As String) As DataSet
        Dim strQuantity As String = ""
        Dim decQuantity As Decimal = 0
        For Each strOperator As String In New String() {"<=", ">=", "<>", "=", "<", ">"}
            If Not String.IsNullOrEmpty(strQuantityQuery) AndAlso strQuantityQuery.StartsWith(strOperator) AndAlso IsNumeric(strQuantityQuery.Substring(strOperator.Length)) Then
                strQuantity = "AND (ISNULL(iInventory.InventoryInStockQty, 0) " & strOperator & " @Quantity) "
                decQuantity = CDec(strQuantityQuery.Substring(strOperator.Length))
                Exit For
            End If
        Next
        Return BizFill("iInventory", "SELECT iSite.SiteName, iLocation.LocationName, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iCategory.CategoryDescription, " & _
            "iInventory.InventoryID, iInventory.InventoryInStockQty, iInventory.InventoryMinStockQty, iInventory.InventoryMaxStockQty, iInventory.InventoryReorderStockQty " & _
            "FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
            "INNER JOIN iSite ON iLocation.SiteID = iSite.SiteID LEFT OUTER JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID " & _
            "WHERE (iSite.SiteName = @SiteName) AND ((@LocationName = '') OR (iLocation.LocationName = @LocationName)) " & _
            "AND ((@Category = '') OR (iCategory.CategoryDescription = @Category)) AND (iInventory.InventoryIsActive = 1) " & strQuantity & _
            "ORDER BY iLocation.LocationName, iItem.ItemNo", _
            "@SiteName", If(strSiteName, ""), "@LocationName", If(strLocationName, ""), "@Category", If(gCategory, ""), "@Quantity", decQuantity)
    End Function

#End Region

End Class
