Partial Friend NotInheritable Class clsDbiInventoryRemove

    ''' <summary>
    ''' The removals of a serial number for its history: Date, Name (who removed it), JobNo,
    ''' Quantity. cnn must be open; it is left open.
    ''' </summary>
    Friend Shared Function GetDataSetBySerialNumber(ByVal cnn As SqlClient.SqlConnection, ByVal strSerialNumber As String) As DataSet
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand("SELECT iInventoryRemove.InventoryRemoveDate AS [Date], iInventoryRemove.InventoryRemoveUserName AS [Name], " & _
            "ISNULL(iInventoryRemove.InventoryRemoveJobNo, '') AS JobNo, iInventoryRemove.InventoryRemoveQuantity AS Quantity " & _
            "FROM iInventoryRemove INNER JOIN iInventoryItemTracking ON iInventoryRemove.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " & _
            "WHERE (iInventoryItemTracking.SerialNumber = @SerialNumber) ORDER BY iInventoryRemove.InventoryRemoveDate", cnn)
        cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds, "iInventoryRemove")
        Return ds
    End Function

    ''' <summary>
    ''' For a returned serial number: lngInventoryItemTrackingID receives its tracking row (0 when
    ''' unknown). Returns the job number of its last removal when that went to a job and the
    ''' serial has not been returned from the job since; "" otherwise.
    ''' </summary>
    Friend Shared Function CheckIfRemovedToJob(ByVal strSerialNumber As String, ByRef lngInventoryItemTrackingID As Long) As String
        CheckIfRemovedToJob = ""
        lngInventoryItemTrackingID = 0
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT TOP (1) InventoryItemTrackingID FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber) " & _
                "ORDER BY InventoryItemTrackingID DESC", cnn)
            cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
            cnn.Open()
            Dim objValue As Object = cmd.ExecuteScalar()
            If objValue IsNot Nothing AndAlso objValue IsNot DBNull.Value Then
                lngInventoryItemTrackingID = CLng(objValue)
                cmd = New SqlClient.SqlCommand("SELECT TOP (1) ISNULL(r.InventoryRemoveJobNo, '') FROM iInventoryRemove r " & _
                    "WHERE (r.InventoryItemTrackingID = @InventoryItemTrackingID) AND NOT EXISTS (SELECT ReturnItemID FROM iReturnItem " & _
                    "WHERE (iReturnItem.SerialNumber = @SerialNumber) AND (iReturnItem.ReturnDate >= r.InventoryRemoveDate)) " & _
                    "ORDER BY r.InventoryRemoveDate DESC, r.InventoryRemoveID DESC", cnn)
                cmd.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
                objValue = cmd.ExecuteScalar()
                If objValue IsNot Nothing AndAlso objValue IsNot DBNull.Value Then CheckIfRemovedToJob = CStr(objValue).Trim()
            End If
            cnn.Close()
        End Using
    End Function

End Class
