' Loads the purchase orders placed within a day range that have the requested closed state into an
' untyped DataSet. They land in a table named iPurchaseOrder that holds every column of the
' matching rows, ordered by number.
Partial Friend NotInheritable Class clsDbiPurchaseOrder

    ''' <summary>
    ''' The purchase orders placed from dtFrom to dtTo (whole days), open or closed as blnIsClosed
    ''' says, by PO number.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal blnIsClosed As Boolean) As DataSet
        Dim ds As New DataSet
        Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            ' An order whose closed flag is null counts as open.
            Dim scCommand As New SqlClient.SqlCommand("SELECT * FROM [iPurchaseOrder] WHERE ([PurchaseOrderDatePlaced] >= @DateFrom) AND ([PurchaseOrderDatePlaced] < @DateTo) " & _
                "AND (ISNULL([PurchaseOrderIsClosed], 0) = @PurchaseOrderIsClosed) ORDER BY [PurchaseOrderNo]", scConnection)
            ' The bounds are half-open on whole days. The time on dtFrom is dropped and dtTo moves
            ' to the following midnight, so an order placed late on the dtTo day is still
            ' included.
            scCommand.Parameters.AddWithValue("@DateFrom", dtFrom.Date)
            scCommand.Parameters.AddWithValue("@DateTo", dtTo.Date.AddDays(1))
            scCommand.Parameters.AddWithValue("@PurchaseOrderIsClosed", blnIsClosed)
            Dim sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
            sdaAdapter.Fill(ds, "iPurchaseOrder")
        End Using
        Return ds
    End Function

End Class
