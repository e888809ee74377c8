Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

    Private Shared Function BizExecute(ByVal strSQL As String, ByVal strName As String, ByVal objValue As Object) As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand(strSQL, cnn)
            If strName IsNot Nothing Then cmd.Parameters.AddWithValue(strName, objValue)
            cnn.Open()
            BizExecute = cmd.ExecuteScalar()
            cnn.Close()
        End Using
    End Function

    ''' <summary>
    ''' Sets the received quantity of every purchase order line to the total of the receipts
    ''' recorded for it in iReceivedItem (by the receive screens and the handheld).
    ''' </summary>
    Friend Shared Sub UpdateReceivedQuantity()
        BizExecute("UPDATE iPurchaseOrderItem SET PurchaseOrderItemReceivedQty = ISNULL((SELECT SUM(ReceivedQuantity) FROM iReceivedItem " & _
            "WHERE iReceivedItem.PurchaseOrderItemID = iPurchaseOrderItem.PurchaseOrderItemID), 0)", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Brings the received quantities of the purchase order lines in line with their receipts, as
    ''' UpdateReceivedQuantity does.
    ''' </summary>
    Friend Shared Sub CorrectReceivedItems()
        UpdateReceivedQuantity()
    End Sub

    ''' <summary>
    ''' Deletes one purchase order line.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngPurchaseOrderItemID As Long)
        BizExecute("DELETE FROM iPurchaseOrderItem WHERE (PurchaseOrderItemID = @PurchaseOrderItemID)", "@PurchaseOrderItemID", lngPurchaseOrderItemID)
    End Sub

    ''' <summary>
    ''' The stock record (bin) chosen to receive the line into, or 0 when none was chosen.
    ''' </summary>
    Friend Shared Function GetInventoryID(ByVal lngPurchaseOrderItemID As Long) As Long
        Dim objValue As Object = BizExecute("SELECT InventoryID FROM iPurchaseOrderItem WHERE (PurchaseOrderItemID = @PurchaseOrderItemID)", _
            "@PurchaseOrderItemID", lngPurchaseOrderItemID)
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

End Class
