Partial Friend NotInheritable Class clsDbiItem

#Region "Lookups"

    ' A scanned or typed code matches the item number, the alternate number or the barcode. An
    ' exact item number wins over the other two.
    Private Const CodeWhere As String = "WHERE (ItemNo = @Code) OR (ItemAltNo = @Code) OR (ItemBarcodeNo = @Code) " & _
        "ORDER BY CASE WHEN ItemNo = @Code THEN 0 ELSE 1 END, ItemID"

    ''' <summary>
    ''' Returns the ItemID of the item with this code, or 0 when there is none.
    ''' </summary>
    Friend Shared Function GetID(ByVal strCode As String) As Long
        Dim objValue As Object = BizScalar("SELECT ItemID FROM iItem " & CodeWhere, "@Code", strCode)
        If objValue Is Nothing Then Return 0
        Return CLng(objValue)
    End Function

    ''' <summary>
    ''' Returns the item number of the item with this code, or "" when the code is not in the system.
    ''' </summary>
    Friend Shared Function GetItemNumber(ByVal strCode As String) As String
        Dim objValue As Object = BizScalar("SELECT ItemNo FROM iItem " & CodeWhere, "@Code", strCode)
        If objValue Is Nothing Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' Returns the item number of the item, or "" when the ItemID is unknown.
    ''' </summary>
    Friend Shared Function GetItemNumber(ByVal lngItemID As Long) As String
        Dim objValue As Object = BizScalar("SELECT ItemNo FROM iItem WHERE (ItemID = @ItemID)", "@ItemID", lngItemID)
        If objValue Is Nothing Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' Returns the description of the item with this code, or "". The name is spelt as the
    ''' callers spell it.
    ''' </summary>
    Friend Shared Function GetDescritpion(ByVal strCode As String) As String
        Dim objValue As Object = BizScalar("SELECT ItemDescription FROM iItem " & CodeWhere, "@Code", strCode)
        If objValue Is Nothing Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' Returns the description of the item, or "" when the ItemID is unknown.
    ''' </summary>
    Friend Shared Function GetDescription(ByVal lngItemID As Long) As String
        Dim objValue As Object = BizScalar("SELECT ItemDescription FROM iItem WHERE (ItemID = @ItemID)", "@ItemID", lngItemID)
        If objValue Is Nothing Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' True when the item is tracked by serial number, pallet, lot or date code.
    ''' </summary>
    Friend Shared Function IsTrack(ByVal lngItemID As Long) As Boolean
        Dim objValue As Object = BizScalar("SELECT ItemID FROM iItem WHERE (ItemID = @ItemID) AND " & _
            "((ItemTrackedBySerialNumber = 1) OR (ItemTrackedByPallet = 1) OR (ItemTrackedByLot = 1) OR (ItemTrackedByDateCode = 1))", _
            "@ItemID", lngItemID)
        Return objValue IsNot Nothing
    End Function

    ''' <summary>
    ''' True when the item with this code is tracked by serial number.
    ''' </summary>
    Friend Shared Function IsSerialTracking(ByVal strCode As String) As Boolean
        Dim objValue As Object = BizScalar("SELECT ItemTrackedBySerialNumber FROM iItem " & CodeWhere, "@Code", strCode)
        If objValue Is Nothing Then Return False
        Return CBool(objValue)
    End Function

    ''' <summary>
    ''' Returns the item's price for a pricing level: -1 is the cost, 0 the sale price and 1 to 5
    ''' the sale price levels. The newest price row of the item counts; 0 when there is none.
    ''' </summary>
    Friend Shared Function GetCost(ByVal strItemNo As String, ByVal intPricingLevel As Integer) As Decimal
        Dim strColumn As String
        Select Case intPricingLevel
            Case -1
                strColumn = "ItemCost"
            Case 1 To 5
                strColumn = "ItemSalePriceLevel" & intPricingLevel
            Case Else
                strColumn = "ItemSalePrice"
        End Select
        Dim objValue As Object = BizScalar("SELECT TOP (1) iItemPrice." & strColumn & " FROM iItemPrice INNER JOIN iItem ON iItemPrice.ItemID = iItem.ItemID " & _
            "WHERE (iItem.ItemNo = @ItemNo) ORDER BY iItemPrice.ItemPriceEffectiveDate DESC, iItemPrice.ItemPriceID DESC", "@ItemNo", strItemNo)
        If objValue Is Nothing Then Return 0
        Return CDec(objValue)
    End Function

#End Region

#Region "Data sets"

    ''' <summary>
    ''' Active items whose number in the column the picker searches by (g_strPurchaseOrderItemSelect: supplier
    ''' part, alt or item number) starts with strNumber and whose description contains strDescription, for
    ''' the purchase order item picker. ItemID stays the first column.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strNumber As String, ByVal strDescription As String) As DataSet
        Dim strColumn As String
        Select Case g_strPurchaseOrderItemSelect
            Case "rdSupplierNo"
                strColumn = "ItemSupplierPartNo"
            Case "rdAltNo"
                strColumn = "ItemAltNo"
            Case Else
                strColumn = "ItemNo"
        End Select
        Return BizFill("iItem", "SELECT ItemID, ItemNo, ItemAltNo, ItemSupplierPartNo, ItemDescription, ItemType, ItemIsInactive FROM iItem " & _
            "WHERE (ISNULL(" & strColumn & ", '') LIKE @ItemNo) AND (ISNULL(ItemDescription, '') LIKE @ItemDescription) AND (ISNULL(ItemIsInactive, 0) = 0) " & _
            "ORDER BY ItemNo", _
            "@ItemNo", strNumber & "%", "@ItemDescription", "%" & strDescription & "%")
    End Function

    ''' <summary>
    ''' The item's picture (column ItemPicture, NULL when none) as one row.
    ''' </summary>
    Friend Shared Function GetPicture(ByVal lngItemID As Long) As DataSet
        Return BizFill("iItem", "SELECT ItemPicture FROM iItem WHERE (ItemID = @ItemID)", "@ItemID", lngItemID)
    End Function

    ''' <summary>
    ''' Stores the picture bytes of the item; Nothing clears the picture.
    ''' </summary>
    Friend Shared Sub UpdatePicture(ByVal lngItemID As Long, ByVal abytPicture As Byte())
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("UPDATE iItem SET ItemPicture = @ItemPicture WHERE (ItemID = @ItemID)", cnn)
            cmd.Parameters.Add("@ItemPicture", SqlDbType.Image).Value = If(abytPicture Is Nothing, CObj(DBNull.Value), abytPicture)
            cmd.Parameters.AddWithValue("@ItemID", lngItemID)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Label data of one item.
    ''' </summary>
    Friend Shared Function GetDatasetItemPrintLabel(ByVal lngItemID As Long) As DataSet
        Return BizFill("iItem", "SELECT ItemNo, ItemAltNo, ItemDescription, ItemBarcodeNo, ItemCategoryNo, ItemSupplierPartNo FROM iItem WHERE (ItemID = @ItemID)", _
            "@ItemID", lngItemID)
    End Function

    ''' <summary>
    ''' Label data of one inventory record: the item with its site and location.
    ''' </summary>
    Friend Shared Function GetDatasetInventoryPrintLabel(ByVal lngInventoryID As Long) As DataSet
        Return BizFill("iItem", "SELECT iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iItem.ItemBarcodeNo, iItem.ItemCategoryNo, iItem.ItemSupplierPartNo, " & _
            "iSite.SiteName, iLocation.LocationName FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
            "LEFT OUTER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID LEFT OUTER JOIN iSite ON iLocation.SiteID = iSite.SiteID " & _
            "WHERE (iInventory.InventoryID = @InventoryID)", "@InventoryID", lngInventoryID)
    End Function

    Private Const SerialLabelSelect As String = "SELECT iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iItem.ItemBarcodeNo, iInventoryItemTracking.SerialNumber " & _
        "FROM iInventoryItemTracking INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID "

    ''' <summary>
    ''' Label data of one serial number.
    ''' </summary>
    Friend Shared Function GetDatasetItemSerialPrintLabel(ByVal strSerialNumber As String) As DataSet
        Return BizFill("iItem", SerialLabelSelect & "WHERE (iInventoryItemTracking.SerialNumber = @SerialNumber)", "@SerialNumber", strSerialNumber)
    End Function

    ''' <summary>
    ''' Label data of every serial received whose label is not printed yet
    ''' (clsDbiInventoryReceive.UpdatePrintStatus marks them printed).
    ''' </summary>
    Friend Shared Function GetDatasetItemSerialPrintLabel() As DataSet
        Return BizFill("iItem", SerialLabelSelect & "WHERE (ISNULL(iInventoryItemTracking.SerialNumber, '') <> '') AND iInventoryItemTracking.InventoryItemTrackingID IN " & _
            "(SELECT InventoryItemTrackingID FROM iInventoryReceive WHERE ISNULL(InventoryReceiveIsPrinted, 0) = 0) ORDER BY iItem.ItemNo, iInventoryItemTracking.SerialNumber")
    End Function

#End Region

End Class
