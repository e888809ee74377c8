' Runs direct SQL against the purchase-order tables. It checks whether an order is complete and
' closes it if so, looks up an order number by ID, and updates any set of columns on one order.
' Each method opens its own connection from gConnectionString inside a Using block and passes the
' order ID as a parameter. The completion check compares each line's ordered quantity with the sum
' of its receipts, and Update builds its SET list from the parameter names the caller supplies.
Partial Friend NotInheritable Class clsDbiPurchaseOrder

    ''' <summary>
    ''' Closes the purchase order when it has lines and every line has received at least its
    ''' ordered quantity (the receipts recorded in iReceivedItem). Returns True when it is complete.
    ''' </summary>
    Friend Shared Function CheckIfPOComplete(ByVal lngPurchaseOrderID As Long) As Boolean
        ' Both counters start at 0, so an order with no lines yields False and is never closed.
        Dim intLines, intOpenLines As Integer
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            ' COUNT(*) counts the lines, and the SUM counts the lines whose ordered quantity
            ' exceeds all receipts for that line, with nulls read as 0. Example: ordered 10 and 5,
            ' received 10 and 3, gives 2 lines and 1 open line, so the order stays open. SUM is
            ' NULL when there are no lines, hence the DBNull check.
            Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*), SUM(CASE WHEN ISNULL(poi.PurchaseOrderItemQty, 0) > " & _
                "ISNULL((SELECT SUM(ri.ReceivedQuantity) FROM iReceivedItem ri WHERE ri.PurchaseOrderItemID = poi.PurchaseOrderItemID), 0) THEN 1 ELSE 0 END) " & _
                "FROM iPurchaseOrderItem poi WHERE (poi.PurchaseOrderID = @PurchaseOrderID)", cnn)
            cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
            cnn.Open()
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            If dr.Read() Then
                intLines = CInt(dr(0))
                If dr(1) IsNot DBNull.Value Then intOpenLines = CInt(dr(1))
            End If
            ' The reader is closed before the UPDATE, since the connection cannot run another
            ' command while the reader is open.
            dr.Close()
            If intLines > 0 AndAlso intOpenLines = 0 Then
                cmd = New SqlClient.SqlCommand("UPDATE iPurchaseOrder SET PurchaseOrderIsClosed = 1 WHERE (PurchaseOrderID = @PurchaseOrderID)", cnn)
                cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                cmd.ExecuteNonQuery()
            End If
            cnn.Close()
        End Using
        Return intLines > 0 AndAlso intOpenLines = 0
    End Function

    ''' <summary>
    ''' The purchase order number, or "" when the ID is unknown.
    ''' </summary>
    Friend Shared Function GetPurchaseOrderNumberByID(ByVal lngPurchaseOrderID As Long) As String
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT PurchaseOrderNo FROM iPurchaseOrder WHERE (PurchaseOrderID = @PurchaseOrderID)", cnn)
            cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        ' ExecuteScalar gives Nothing for an unknown ID and DBNull for a null number. Both come
        ' back as an empty string.
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>
    ''' Updates the columns named by the parameters (@Column) of one purchase order.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngPurchaseOrderID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Try
            Dim lstColumns As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The column name is the text after the '@'. The exception thrown here is caught
                ' below and rewrapped.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: @PurchaseOrderNote becomes "[PurchaseOrderNote] = @PurchaseOrderNote";
                ' the brackets quote the column name.
                lstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                Dim cmd As New SqlClient.SqlCommand("UPDATE [iPurchaseOrder] SET " & String.Join(", ", lstColumns.ToArray()) & " WHERE [PurchaseOrderID] = @PurchaseOrderID", cnn)
                ' At least one parameter is required. With none, the SET list is empty and the
                ' server rejects the statement.
                cmd.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                cmd.Parameters.AddRange(aspParams)
                cnn.Open()
                cmd.ExecuteNonQuery()
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.Update: Error updating record in table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Sub

End Class
