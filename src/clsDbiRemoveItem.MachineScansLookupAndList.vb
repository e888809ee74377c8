' Reads staged rows of iRemoveItem for one machine straight from the database, each call opening
' its own connection from gConnectionString. Check finds the earliest active row matching a stock
' record, pallet, lot and serial, and reports its ID and quantity, the quantity through a ByRef
' argument. GetDataSet returns every active row of the machine joined to item and location
' details. Both send a Nothing machine as an empty string, and neither changes data.
Partial Friend NotInheritable Class clsDbiRemoveItem

    ''' <summary>
    ''' Finds the active staged row of this machine with the same stock record, pallet, lot and
    ''' serial. Returns its RemoveItemID and puts its quantity in intQuantity; returns Guid.Empty
    ''' (Nothing) and 0 when there is none.
    ''' </summary>
    Friend Shared Function Check(ByVal lngInventoryID As Long, ByVal strPallet As String, ByVal strLot As String, ByVal strSerial As String, _
                                 ByVal strMachine As String, ByRef intQuantity As Integer) As Guid
        ' Results when no row matches: Guid.Empty and a quantity of 0.
        Check = Guid.Empty
        intQuantity = 0
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT RemoveItemID, RemoveItemQuantity FROM iRemoveItem WHERE (InventoryID = @InventoryID) " & _
                "AND (ISNULL(RemoveItemPallet, '') = @RemoveItemPallet) AND (ISNULL(RemoveItemLot, '') = @RemoveItemLot) AND (ISNULL(RemoveItemSerial, '') = @RemoveItemSerial) " & _
                "AND (RemoveItemMachine = @RemoveItemMachine) AND (RemoveItemIsActive = 1) ORDER BY RemoveItemDate", cnn)
            With cmd.Parameters
                .AddWithValue("@InventoryID", lngInventoryID)
                ' Pallet, lot and serial use ISNULL on the column and If(...,"") on the argument,
                ' so Nothing, an empty string and a NULL column all match one another; e.g. strLot
                ' Nothing matches rows whose lot is NULL or ''. The machine has no ISNULL, so an
                ' empty or Nothing machine never matches a row whose machine is NULL.
                .AddWithValue("@RemoveItemPallet", If(strPallet, ""))
                .AddWithValue("@RemoveItemLot", If(strLot, ""))
                .AddWithValue("@RemoveItemSerial", If(strSerial, ""))
                .AddWithValue("@RemoveItemMachine", If(strMachine, ""))
            End With
            cnn.Open()
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            ' Only the first row is read; with ORDER BY RemoveItemDate this is the oldest match
            ' when several rows qualify.
            If dr.Read() Then
                Check = CType(dr(0), Guid)
                ' A NULL quantity leaves intQuantity at 0 while the row's ID is still returned.
                If dr(1) IsNot DBNull.Value Then intQuantity = CInt(dr(1))
            End If
            dr.Close()
            cnn.Close()
        End Using
    End Function

    ''' <summary>
    ''' The active staged rows of a machine with their item and location, oldest first.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strMachine As String) As DataSet
        Dim ds As New DataSet
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            ' The LEFT OUTER JOINs keep staged rows whose stock record, item or location is
            ' missing; such rows come back with NULL ItemNo, ItemDescription or LocationName.
            Dim cmd As New SqlClient.SqlCommand("SELECT iRemoveItem.RemoveItemID, iRemoveItem.RemoveItemDate, iRemoveItem.InventoryID, iItem.ItemNo, iItem.ItemDescription, " & _
                "iLocation.LocationName, iRemoveItem.RemoveItemQuantity, iRemoveItem.RemoveItemPallet, iRemoveItem.RemoveItemLot, iRemoveItem.RemoveItemSerial, " & _
                "iRemoveItem.RemoveItemMachine, iRemoveItem.RemoveItemIsActive FROM iRemoveItem " & _
                "LEFT OUTER JOIN iInventory ON iRemoveItem.InventoryID = iInventory.InventoryID LEFT OUTER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
                "LEFT OUTER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " & _
                "WHERE (iRemoveItem.RemoveItemMachine = @RemoveItemMachine) AND (iRemoveItem.RemoveItemIsActive = 1) ORDER BY iRemoveItem.RemoveItemDate", cnn)
            cmd.Parameters.AddWithValue("@RemoveItemMachine", If(strMachine, ""))
            cnn.Open()
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            ' The result lands in a table named iRemoveItem inside the returned DataSet, oldest
            ' RemoveItemDate first.
            da.Fill(ds, "iRemoveItem")
            cnn.Close()
        End Using
        Return ds
    End Function

End Class
