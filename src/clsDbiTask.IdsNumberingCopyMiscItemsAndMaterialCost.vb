Partial Friend NotInheritable Class clsDbiTask

    ''' <summary>
    ''' The iTaskID of every task of the job, in one table. Empty when the job has no tasks.
    ''' </summary>
    Friend Shared Function GetTasksID(ByVal lngJobID As Long) As DataSet
        Dim dsTasks As New DataSet
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand("SELECT iTaskID FROM iTask WHERE (JobID = @JobID) ORDER BY TaskOrder, TaskNumber", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpTasks As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpTasks.Fill(dsTasks, "iTask")
                End Using
            End Using
        End Using
        Return dsTasks
    End Function

    ''' <summary>
    ''' True when a task with this ID is stored.
    ''' </summary>
    Friend Shared Function CheckID(ByVal guidTaskID As Guid) As Boolean
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT COUNT(*) FROM iTask WHERE (iTaskID = @iTaskID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@iTaskID", guidTaskID)
                Return CInt(cmdSelect.ExecuteScalar()) > 0
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Task numbers are "&lt;JobID&gt;_&lt;n&gt;" (as the default tasks are made). This returns the
    ''' job's next one: n is one more than the highest n the job's tasks carry, or than its number
    ''' of tasks when that is higher, so "5_1", "5_2" and "5_7" give "5_8".
    ''' </summary>
    Friend Shared Function GetNextTaskNumber(ByVal lngJobID As Long) As String
        Dim intLast As Integer = 0
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT TaskNumber FROM iTask WHERE (JobID = @JobID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using rdrTask As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    Dim intCount As Integer = 0
                    While rdrTask.Read()
                        intCount += 1
                        Dim strNumber As String = rdrTask("TaskNumber").ToString
                        Dim intNumber As Integer
                        If Integer.TryParse(strNumber.Substring(strNumber.LastIndexOf("_") + 1), intNumber) Then intLast = Math.Max(intLast, intNumber)
                    End While
                    intLast = Math.Max(intLast, intCount)
                End Using
            End Using
            cnConnection.Close()
        End Using
        Return lngJobID & "_" & (intLast + 1)
    End Function

    ''' <summary>
    ''' Copies the task into the job lngJobID under the job's next task number, with its items
    ''' (picked quantity 0). The copy starts again: status Active, no start or complete date, 0%
    ''' done, not invoiced. Returns the new task's ID.
    ''' </summary>
    Friend Shared Function Copy(ByVal guidTaskID As Guid, ByVal lngJobID As Long) As Guid
        Dim guidNewTaskID As Guid = Guid.NewGuid
        Dim strSQLStatement As String = "INSERT INTO iTask (iTaskID, TaskNumber, TaskDate, JobID, TaskDescription, TaskPriorityID, TaskOrder, TaskDuration, TaskStatusID, " &
                                        "TaskStartDate, TaskCompleteDate, TaskAssignToID, TaskPercentageComplete, TaskComment, TaskIsInvoiced, TaskDurationHours, " &
                                        "TaskDurationMins, TaskIsFabrication, TaskIsEmailNotification, TaskNote, TaskFixCost) " &
                                        "SELECT @NewTaskID, @TaskNumber, @TaskDate, @JobID, TaskDescription, TaskPriorityID, TaskOrder, TaskDuration, @TaskStatusID, " &
                                        "NULL, NULL, TaskAssignToID, 0, TaskComment, 0, TaskDurationHours, TaskDurationMins, TaskIsFabrication, NULL, TaskNote, TaskFixCost " &
                                        "FROM iTask WHERE (iTaskID = @iTaskID)"
        Dim strTaskNumber As String = GetNextTaskNumber(lngJobID)
        Dim guidActiveID As Guid = clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Active)
        Dim dtItems As New DataTable
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdInsert As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                With cmdInsert.Parameters
                    .AddWithValue("@NewTaskID", guidNewTaskID)
                    .AddWithValue("@TaskNumber", strTaskNumber)
                    .AddWithValue("@TaskDate", Now)
                    .AddWithValue("@JobID", lngJobID)
                    .AddWithValue("@TaskStatusID", guidActiveID)
                    .AddWithValue("@iTaskID", guidTaskID)
                End With
                cmdInsert.ExecuteNonQuery()
            End Using
            Using cmdSelect As New SqlClient.SqlCommand("SELECT ItemID, lnkTaskItemsQuantity, lnkTaskItemsIsActive FROM ilnkTaskItems WHERE (TaskID = @TaskID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskID", guidTaskID)
                Using adpItems As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpItems.Fill(dtItems)
                End Using
            End Using
            cnConnection.Close()
        End Using
        For Each drItem As DataRow In dtItems.Rows
            clsDbilnkTaskItems.Insert(guidNewTaskID, CDec(drItem("ItemID")), If(drItem("lnkTaskItemsQuantity") Is DBNull.Value, Nothing, CType(CDec(drItem("lnkTaskItemsQuantity")), Decimal?)), If(drItem("lnkTaskItemsIsActive") Is DBNull.Value, Nothing, CType(CBool(drItem("lnkTaskItemsIsActive")), Boolean?)), Now, 0)
        Next
        Return guidNewTaskID
    End Function

    ''' <summary>
    ''' Items issued to the job (iJobItem) that no task of the job lists are linked to the job's
    ''' "Misc" task, with required quantity 0 and the issued quantity as picked, so every item on
    ''' the job belongs to a task. Nothing happens when the job has no Misc task.
    ''' </summary>
    Friend Shared Sub MoveUnassignedItemToMiscTask(ByVal lngJobID As Long)
        Dim objMiscTaskID As Object
        Dim dtUnassigned As New DataTable
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT iTaskID FROM iTask WHERE (JobID = @JobID) AND (TaskDescription = N'Misc') ORDER BY TaskDate", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                objMiscTaskID = cmdSelect.ExecuteScalar()
            End Using
            If objMiscTaskID Is Nothing OrElse objMiscTaskID Is DBNull.Value Then Exit Sub
            Using cmdSelect As New SqlClient.SqlCommand("SELECT ItemID, SUM(JobItemQty) AS JobItemQty FROM iJobItem WHERE (JobID = @JobID) AND ItemID NOT IN " &
                                                        "(SELECT ilnkTaskItems.ItemID FROM ilnkTaskItems INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID WHERE (iTask.JobID = @JobID) AND (ilnkTaskItems.ItemID IS NOT NULL)) " &
                                                        "GROUP BY ItemID HAVING (SUM(JobItemQty) > 0)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpUnassigned As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpUnassigned.Fill(dtUnassigned)
                End Using
            End Using
            cnConnection.Close()
        End Using
        For Each drItem As DataRow In dtUnassigned.Rows
            clsDbilnkTaskItems.Insert(CType(objMiscTaskID, Guid), CDec(drItem("ItemID")), 0D, True, Now, CInt(drItem("JobItemQty")))
        Next
    End Sub

    ''' <summary>
    ''' The value of the task's active items: required quantity (blnActual False) or picked
    ''' quantity (blnActual True) times the item's price at intPricingLevel, as clsDbiItem.GetCost
    ''' gives it (-1 is the cost price).
    ''' </summary>
    Friend Shared Function GetMaterialCost(ByVal guidTaskID As Guid, ByVal intPricingLevel As Integer, ByVal blnActual As Boolean) As Decimal
        Dim decCost As Decimal = 0
        Dim dtItems As New DataTable
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand("SELECT iItem.ItemNo, ilnkTaskItems.lnkTaskItemsQuantity, ilnkTaskItems.lnkTaskItemsPicked FROM ilnkTaskItems " &
                                                        "INNER JOIN iItem ON ilnkTaskItems.ItemID = iItem.ItemID WHERE (ilnkTaskItems.TaskID = @TaskID) AND (ilnkTaskItems.lnkTaskItemsIsActive = 1)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskID", guidTaskID)
                Using adpItems As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpItems.Fill(dtItems)
                End Using
            End Using
        End Using
        For Each drItem As DataRow In dtItems.Rows
            Dim objQuantity As Object = If(blnActual, drItem("lnkTaskItemsPicked"), drItem("lnkTaskItemsQuantity"))
            If objQuantity Is DBNull.Value OrElse CDec(objQuantity) = 0 Then Continue For
            decCost += CDec(objQuantity) * CDec(clsDbiItem.GetCost(CStr(drItem("ItemNo")), intPricingLevel))
        Next
        Return decCost
    End Function

End Class
