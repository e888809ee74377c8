Partial Friend NotInheritable Class clsDbiJobItem

    ''' <summary>
    ''' The quantity of the item issued (picked) to the job so far: the sum of its iJobItem rows,
    ''' 0 when there are none. Serial-tracked items have one row of quantity 1 per serial.
    ''' </summary>
    Friend Shared Sub GetQuantity(ByVal lngJobID As Long, ByVal lngItemID As Long, ByRef intQuantity As Integer)
        Dim objQuantity As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT SUM(JobItemQty) FROM iJobItem WHERE (JobID = @JobID) AND (ItemID = @ItemID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)
                objQuantity = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objQuantity Is Nothing OrElse objQuantity Is DBNull.Value Then
            intQuantity = 0
        Else
            intQuantity = CInt(objQuantity)
        End If
    End Sub

    ''' <summary>
    ''' The items on the job, one row per iJobItem row still holding a quantity, with the item's
    ''' number and description. The job form's item grid hides JobItemID, JobID and ItemAltNo.
    ''' </summary>
    Friend Shared Function GetJobItemDataset(ByVal lngJobID As Long) As DataSet
        Dim dsJobItem As New DataSet
        Dim strSQLStatement As String = "SELECT iJobItem.JobItemID, iJobItem.JobID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, " &
                                        "iJobItem.JobItemQty, iJobItem.JobItemSerial FROM iJobItem INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " &
                                        "WHERE (iJobItem.JobID = @JobID) AND (iJobItem.JobItemQty > 0) ORDER BY iItem.ItemNo, iJobItem.JobItemSerial"
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpJobItem As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpJobItem.Fill(dsJobItem, "iJobItem")
                End Using
            End Using
        End Using
        Return dsJobItem
    End Function

End Class
