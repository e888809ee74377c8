Partial Friend NotInheritable Class clsDbilnkTaskItems

    ''' <summary>
    ''' True when the item is already linked to the task.
    ''' </summary>
    Friend Shared Function CheckInTask(ByVal guidTaskID As Guid, ByVal lngItemID As Long) As Boolean
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT COUNT(*) FROM ilnkTaskItems WHERE (TaskID = @TaskID) AND (ItemID = @ItemID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskID", guidTaskID)
                cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)
                Return CInt(cmdSelect.ExecuteScalar()) > 0
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Deletes one task item link on a connection of its own. An ID with no row deletes nothing.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidilnkTaskItemsID As Guid)
        Try
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                cnConnection.Open()
                Using cmdDelete As New SqlClient.SqlCommand("DELETE FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID", cnConnection)
                    cmdDelete.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
                    cmdDelete.ExecuteNonQuery()
                End Using
                cnConnection.Close()
            End Using
        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Delete: Error deleting data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every item link of the task (before the task itself is deleted).
    ''' </summary>
    Friend Shared Sub DeleteItemsFromTask(ByVal guidTaskID As Guid)
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdDelete As New SqlClient.SqlCommand("DELETE FROM ilnkTaskItems WHERE (TaskID = @TaskID)", cnConnection)
                cmdDelete.Parameters.AddWithValue("@TaskID", guidTaskID)
                cmdDelete.ExecuteNonQuery()
            End Using
            cnConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The items linked to the job's tasks whose active flag is blnIsActive, one row per link:
    ''' ilnkTaskItemsID, TaskID, ItemID, ItemNo, ItemDescription, lnkTaskItemsQuantity. A
    ''' guidTaskID other than Guid.Empty keeps only that task's items. The job form shows them
    ''' under their task through TaskID.
    ''' </summary>
    Friend Shared Function GetTaskItemDataset(ByVal lngJobID As Long, ByVal guidTaskID As Guid, ByVal blnIsActive As Boolean) As DataSet
        Dim dsTaskItems As New DataSet
        Dim strSQLStatement As String = "SELECT ilnkTaskItems.ilnkTaskItemsID, ilnkTaskItems.TaskID, ilnkTaskItems.ItemID, iItem.ItemNo, iItem.ItemDescription, ilnkTaskItems.lnkTaskItemsQuantity " &
                                        "FROM ilnkTaskItems INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID INNER JOIN iItem ON ilnkTaskItems.ItemID = iItem.ItemID " &
                                        "WHERE (iTask.JobID = @JobID) AND (ilnkTaskItems.lnkTaskItemsIsActive = @lnkTaskItemsIsActive)"
        If guidTaskID <> Guid.Empty Then strSQLStatement &= " AND (ilnkTaskItems.TaskID = @TaskID)"
        strSQLStatement &= " ORDER BY iItem.ItemNo"
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                cmdSelect.Parameters.AddWithValue("@lnkTaskItemsIsActive", blnIsActive)
                cmdSelect.Parameters.AddWithValue("@TaskID", guidTaskID)
                Using adpTaskItems As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpTaskItems.Fill(dsTaskItems, "ilnkTaskItems")
                End Using
            End Using
        End Using
        Return dsTaskItems
    End Function

    ''' <summary>
    ''' The job's pick list: one row per item required by the job's tasks (links whose active flag
    ''' is blnIsActive), with the required quantities of all its tasks added up in
    ''' lnkTaskItemsQuantity. Items with nothing required are left out. Columns: JobID, ItemID,
    ''' ItemNo, ItemDescription, ItemTrackedBySerialNumber, lnkTaskItemsQuantity.
    ''' </summary>
    Friend Shared Function GetTaskItemPickListDataset(ByVal lngJobID As Long, ByVal blnIsActive As Boolean) As DataSet
        Dim dsPickList As New DataSet
        Dim strSQLStatement As String = "SELECT iTask.JobID, ilnkTaskItems.ItemID, iItem.ItemNo, iItem.ItemDescription, iItem.ItemTrackedBySerialNumber, " &
                                        "SUM(ilnkTaskItems.lnkTaskItemsQuantity) AS lnkTaskItemsQuantity " &
                                        "FROM ilnkTaskItems INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID INNER JOIN iItem ON ilnkTaskItems.ItemID = iItem.ItemID " &
                                        "WHERE (iTask.JobID = @JobID) AND (ilnkTaskItems.lnkTaskItemsIsActive = @lnkTaskItemsIsActive) " &
                                        "GROUP BY iTask.JobID, ilnkTaskItems.ItemID, iItem.ItemNo, iItem.ItemDescription, iItem.ItemTrackedBySerialNumber " &
                                        "HAVING (SUM(ilnkTaskItems.lnkTaskItemsQuantity) > 0) ORDER BY iItem.ItemNo"
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                cmdSelect.Parameters.AddWithValue("@lnkTaskItemsIsActive", blnIsActive)
                Using adpPickList As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpPickList.Fill(dsPickList, "ilnkTaskItems")
                End Using
            End Using
        End Using
        Return dsPickList
    End Function

    ''' <summary>
    ''' Sets the picked quantity of the job's active task items from what has been issued to the
    ''' job (iJobItem). An item's issued quantity is handed out over its links in date order, each
    ''' getting up to its required quantity; the item's last link takes whatever is left. Links of
    ''' items not issued get 0.
    ''' </summary>
    Friend Shared Sub UpdatePickedQty(ByVal lngJobID As Long)
        Dim dicIssued As New Dictionary(Of Long, Integer)
        Dim dtLinks As New DataTable
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT ItemID, SUM(JobItemQty) AS JobItemQty FROM iJobItem WHERE (JobID = @JobID) GROUP BY ItemID", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using rdrIssued As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    While rdrIssued.Read()
                        If rdrIssued("ItemID") IsNot DBNull.Value AndAlso rdrIssued("JobItemQty") IsNot DBNull.Value Then dicIssued(CLng(rdrIssued("ItemID"))) = CInt(rdrIssued("JobItemQty"))
                    End While
                End Using
            End Using
            Using cmdSelect As New SqlClient.SqlCommand("SELECT ilnkTaskItems.ilnkTaskItemsID, ilnkTaskItems.ItemID, ilnkTaskItems.lnkTaskItemsQuantity FROM ilnkTaskItems " &
                                                        "INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID WHERE (iTask.JobID = @JobID) AND (ilnkTaskItems.lnkTaskItemsIsActive = 1) " &
                                                        "AND (ilnkTaskItems.ItemID IS NOT NULL) ORDER BY ilnkTaskItems.ItemID, ilnkTaskItems.lnkTaskItemsDate", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpLinks As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpLinks.Fill(dtLinks)
                End Using
            End Using
            For i As Integer = 0 To dtLinks.Rows.Count - 1
                Dim lngItemID As Long = CLng(dtLinks.Rows(i)("ItemID"))
                Dim intLeft As Integer = 0
                dicIssued.TryGetValue(lngItemID, intLeft)
                Dim intPicked As Integer = intLeft
                ' Not the item's last link: it gets no more than it requires.
                If i < dtLinks.Rows.Count - 1 AndAlso CLng(dtLinks.Rows(i + 1)("ItemID")) = lngItemID AndAlso dtLinks.Rows(i)("lnkTaskItemsQuantity") IsNot DBNull.Value Then
                    intPicked = Math.Min(intLeft, CInt(dtLinks.Rows(i)("lnkTaskItemsQuantity")))
                End If
                intPicked = Math.Max(intPicked, 0)
                dicIssued(lngItemID) = intLeft - intPicked
                Using cmdUpdate As New SqlClient.SqlCommand("UPDATE ilnkTaskItems SET lnkTaskItemsPicked = @lnkTaskItemsPicked WHERE (ilnkTaskItemsID = @ilnkTaskItemsID)", cnConnection)
                    cmdUpdate.Parameters.AddWithValue("@lnkTaskItemsPicked", intPicked)
                    cmdUpdate.Parameters.AddWithValue("@ilnkTaskItemsID", dtLinks.Rows(i)("ilnkTaskItemsID"))
                    cmdUpdate.ExecuteNonQuery()
                End Using
            Next
            cnConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Makes every item installed on the job (issued to it) part of a task before the job sheet
    ''' is read: items no task lists go to the job's Misc task with what was issued as picked
    ''' (clsDbiTask.MoveUnassignedItemToMiscTask).
    ''' </summary>
    Friend Shared Sub CorrectInstalledItem(ByVal lngJobID As Long)
        clsDbiTask.MoveUnassignedItemToMiscTask(lngJobID)
    End Sub

End Class
