Partial Friend NotInheritable Class clsDbiReceivedItem

    ''' <summary>
    ''' True when the serial number is already received and in stock (a tracking row with this
    ''' serial holds a quantity), so receiving it again would duplicate it.
    ''' </summary>
    Friend Shared Function Check(ByVal strSerialNumber As String) As Boolean
        Return BizFill("iReceivedItem", "SELECT TOP (1) InventoryItemTrackingID FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber) AND (Quantity > 0)", _
            "@SerialNumber", strSerialNumber).Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' True when some receipt has not been sent to MYOB yet.
    ''' </summary>
    Friend Shared Function CheckDataToSentToMYOB() As Boolean
        Return BizFill("iReceivedItem", "SELECT TOP (1) iReceivedItemID FROM iReceivedItem WHERE (ISNULL(ReceivedSentToMYOB, 0) = 0)").Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' The purchase orders (PurchaseOrderID, one row each) with receipts not sent to MYOB yet.
    ''' </summary>
    Friend Shared Function GetDataSetToMYOB() As DataSet
        Return BizFill("iReceivedItem", "SELECT DISTINCT iPurchaseOrderItem.PurchaseOrderID FROM iReceivedItem INNER JOIN iPurchaseOrderItem " & _
            "ON iReceivedItem.PurchaseOrderItemID = iPurchaseOrderItem.PurchaseOrderItemID WHERE (ISNULL(iReceivedItem.ReceivedSentToMYOB, 0) = 0) " & _
            "ORDER BY iPurchaseOrderItem.PurchaseOrderID")
    End Function

End Class
