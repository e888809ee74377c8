Partial Friend NotInheritable Class clsDbiRecertification

    ''' <summary>
    ''' Adds to the job's items (iJobItem, quantity 1 each) every serial recertified on the job
    ''' that is not among them yet, with the item the serial is tracked under.
    ''' </summary>
    Friend Shared Sub ImportItems(ByVal lngJobID As Long)
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO iJobItem (JobID, ItemID, JobItemQty, JobItemSerial) " & _
                "SELECT DISTINCT @JobID, iInventory.ItemID, 1, iRecertification.RecertificationSerialNumber FROM iRecertification " & _
                "INNER JOIN iInventoryItemTracking ON iRecertification.RecertificationSerialNumber = iInventoryItemTracking.SerialNumber " & _
                "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " & _
                "WHERE (iRecertification.JobID = @JobID) AND (ISNULL(iRecertification.RecertificationSerialNumber, '') <> '') AND NOT EXISTS " & _
                "(SELECT JobItemID FROM iJobItem WHERE (iJobItem.JobID = @JobID) AND (iJobItem.JobItemSerial = iRecertification.RecertificationSerialNumber))", cnn)
            cmd.Parameters.AddWithValue("@JobID", lngJobID)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()
        End Using
    End Sub

End Class
