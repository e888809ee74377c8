Partial Friend NotInheritable Class clsDbiInventoryReceive

    ''' <summary>
    ''' The receipts of a serial number for its history: Date, Name (who received it), Quantity.
    ''' cnn must be open; it is left open.
    ''' </summary>
    Friend Shared Function GetDataSetBySerialNumber(ByVal cnn As SqlClient.SqlConnection, ByVal strSerialNumber As String) As DataSet
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand("SELECT iInventoryReceive.InventoryReceiveDate AS [Date], iInventoryReceive.InventoryReceiveUserName AS [Name], " & _
            "iInventoryReceive.InventoryReceiveQuantity AS Quantity FROM iInventoryReceive INNER JOIN iInventoryItemTracking " & _
            "ON iInventoryReceive.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " & _
            "WHERE (iInventoryItemTracking.SerialNumber = @SerialNumber) ORDER BY iInventoryReceive.InventoryReceiveDate", cnn)
        cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds, "iInventoryReceive")
        Return ds
    End Function

    Private Const ReceivedByPONumber As String = "SELECT SUM(iInventoryReceive.InventoryReceiveQuantity) FROM iInventoryReceive " & _
        "INNER JOIN iInventoryItemTracking ON iInventoryReceive.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " & _
        "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " & _
        "WHERE (iInventory.ItemID = @ItemID) AND (iInventoryReceive.InventoryReceivePONumber = "

    ''' <summary>
    ''' The quantity of an item received so far against a purchase order (by number), from the
    ''' receive log; 0 when none.
    ''' </summary>
    Friend Shared Function GetReceivedQuantity(ByVal strPurchaseOrderNo As String, ByVal lngItemID As Long) As Integer
        Dim objValue As Object = BizScalar(ReceivedByPONumber & "@PurchaseOrderNo)", "@ItemID", lngItemID, "@PurchaseOrderNo", strPurchaseOrderNo)
        If objValue Is Nothing Then Return 0
        Return CInt(objValue)
    End Function

    ''' <summary>
    ''' The same, for a purchase order given by its ID.
    ''' </summary>
    Friend Shared Function GetReceivedQuantity(ByVal lngPurchaseOrderID As Long, ByVal lngItemID As Long) As Integer
        Dim objValue As Object = BizScalar(ReceivedByPONumber & "(SELECT PurchaseOrderNo FROM iPurchaseOrder WHERE PurchaseOrderID = @PurchaseOrderID))", _
            "@ItemID", lngItemID, "@PurchaseOrderID", lngPurchaseOrderID)
        If objValue Is Nothing Then Return 0
        Return CInt(objValue)
    End Function

    ''' <summary>
    ''' Marks every receipt printed, after the labels of the unprinted ones
    ''' (clsDbiItem.GetDatasetItemSerialPrintLabel()) went to the printer.
    ''' </summary>
    Friend Shared Sub UpdatePrintStatus()
        BizScalar("UPDATE iInventoryReceive SET InventoryReceiveIsPrinted = 1 WHERE (ISNULL(InventoryReceiveIsPrinted, 0) = 0)")
    End Sub

End Class
