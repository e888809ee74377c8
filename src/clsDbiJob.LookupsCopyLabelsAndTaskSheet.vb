Partial Friend NotInheritable Class clsDbiJob

    ''' <summary>
    ''' The JobID of the job numbered strJobNumber (spaces around it ignored); 0 when there is none.
    ''' </summary>
    Friend Shared Function GetID(ByVal strJobNumber As String) As Long
        Dim objID As Object = GetJobValue("SELECT JobID FROM iJob WHERE (JobNo = @Value)", Trim(strJobNumber))
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return 0
        Return CLng(objID)
    End Function

    ''' <summary>
    ''' The job's number; "" when the job does not exist.
    ''' </summary>
    Friend Shared Function GetNumber(ByVal lngJobID As Long) As String
        Dim objNumber As Object = GetJobValue("SELECT JobNo FROM iJob WHERE (JobID = @Value)", lngJobID)
        If objNumber Is Nothing OrElse objNumber Is DBNull.Value Then Return ""
        Return CStr(objNumber)
    End Function

    ''' <summary>
    ''' The job's description; "" when the job does not exist.
    ''' </summary>
    Friend Shared Function GetDescription(ByVal lngJobID As Long) As String
        Dim objDescription As Object = GetJobValue("SELECT JobDescription FROM iJob WHERE (JobID = @Value)", lngJobID)
        If objDescription Is Nothing OrElse objDescription Is DBNull.Value Then Return ""
        Return CStr(objDescription)
    End Function

    ''' <summary>
    ''' The estimated time of the job in minutes: the durations of its tasks added up, 0 with no
    ''' tasks.
    ''' </summary>
    Friend Shared Function GetEstimatedTotalTime(ByVal lngJobID As Long) As Double
        Dim objTotal As Object = GetJobValue("SELECT SUM(TaskDuration) FROM iTask WHERE (JobID = @Value)", lngJobID)
        If objTotal Is Nothing OrElse objTotal Is DBNull.Value Then Return 0
        Return CDbl(objTotal)
    End Function

    Private Shared Function GetJobValue(ByVal strSQLStatement As String, ByVal objValue As Object) As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@Value", objValue)
                Return cmdSelect.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Copies the job as a new job numbered "&lt;number&gt; (Copy)", started now and not complete,
    ''' inactive, signed off or sent to MYOB, with copies of its contacts and of its tasks and their
    ''' items (clsDbiTask.Copy). The copy is recorded in iJobCopyRegister. Returns the new JobID.
    ''' </summary>
    Friend Shared Function Copy(ByVal lngJobID As Long) As Long
        Dim lngNewJobID As Long
        Dim strSQLStatement As String = "INSERT INTO iJob (JobDescription, JobNo, JobStartDate, JobFinishDate, JobIsInactive, JobPercentageComplete, JobIsComplete, " &
                                        "iEmployeeContactContactID, JobContact, JobSite, JobLocation, JobCustomerName, JobIsSentToMYOB, JobSentToMYOBDate, JobAdditionalNote, " &
                                        "JobIsProgress, JobIsPending, JobIsSignOff, JobOrderNumber, JobQuotedPrice) " &
                                        "SELECT JobDescription, JobNo + N' (Copy)', @Now, @Now, 0, 0, 0, iEmployeeContactContactID, JobContact, JobSite, JobLocation, " &
                                        "JobCustomerName, 0, NULL, JobAdditionalNote, JobIsProgress, JobIsPending, 0, JobOrderNumber, JobQuotedPrice " &
                                        "FROM iJob WHERE (JobID = @JobID)"
        Dim dtContacts As New DataTable
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdInsert As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdInsert.Parameters.AddWithValue("@Now", Now)
                cmdInsert.Parameters.AddWithValue("@JobID", lngJobID)
                cmdInsert.ExecuteNonQuery()
            End Using
            ' @@Identity is read right after the insert on the same connection.
            Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", cnConnection)
                lngNewJobID = CLng(cmdIdentity.ExecuteScalar())
            End Using
            Using cmdSelect As New SqlClient.SqlCommand("SELECT JobContactTypeID, JobContactName, JobContactPhone, JobContactMobile, JobContactEmail, JobContactIsActive FROM iJobContacts WHERE (JobID = @JobID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpContacts As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpContacts.Fill(dtContacts)
                End Using
            End Using
            cnConnection.Close()
        End Using

        For Each drContact As DataRow In dtContacts.Rows
            clsDbiJobContacts.Insert(If(drContact("JobContactTypeID") Is DBNull.Value, Nothing, CType(drContact("JobContactTypeID"), Guid?)), lngNewJobID,
                                     If(drContact("JobContactName") Is DBNull.Value, Nothing, CStr(drContact("JobContactName"))),
                                     If(drContact("JobContactPhone") Is DBNull.Value, Nothing, CStr(drContact("JobContactPhone"))),
                                     If(drContact("JobContactMobile") Is DBNull.Value, Nothing, CStr(drContact("JobContactMobile"))),
                                     If(drContact("JobContactEmail") Is DBNull.Value, Nothing, CStr(drContact("JobContactEmail"))),
                                     If(drContact("JobContactIsActive") Is DBNull.Value, Nothing, CType(drContact("JobContactIsActive"), Boolean?)))
        Next
        Dim dsTasks As DataSet = clsDbiTask.GetTasksID(lngJobID)
        For Each drTask As DataRow In dsTasks.Tables(0).Rows
            clsDbiTask.Copy(CType(drTask("iTaskID"), Guid), lngNewJobID)
        Next
        clsDbiJobCopyRegister.Insert(lngJobID, lngNewJobID, Now)
        Return lngNewJobID
    End Function

    ''' <summary>
    ''' One row per task of the job (tasks in order, TaskNumber breaking ties) for its job labels:
    ''' JobNo, JobDescription, TaskNumber, TaskDescription, TaskOrder. A job without tasks gives one
    ''' row with empty task columns.
    ''' </summary>
    Friend Shared Function GetDatasetPrintLabel(ByVal lngJobID As Long) As DataSet
        Return FillJobDataSet("SELECT iJob.JobNo, iJob.JobDescription, iTask.TaskNumber, iTask.TaskDescription, iTask.TaskOrder " &
                              "FROM iJob LEFT OUTER JOIN iTask ON iJob.JobID = iTask.JobID WHERE (iJob.JobID = @JobID) ORDER BY iTask.TaskOrder, iTask.TaskNumber",
                              lngJobID, "iJob")
    End Function

    ''' <summary>
    ''' The job's task sheet: one row per active item of each task (a task without items gives one
    ''' row with empty item columns), with the job's details, the task's status, estimated minutes
    ''' (TaskDuration), minutes worked from the time sheets (TaskActualTime), and each item's
    ''' required (lnkTaskItemsQuantity) and installed (lnkTaskItemsPicked) quantity.
    ''' </summary>
    Friend Shared Function CreateJobReport(ByVal lngJobID As Long) As DataSet
        Dim dsReport As DataSet = FillJobDataSet("SELECT iJob.JobID, iJob.JobNo, iJob.JobDescription, iJob.JobCustomerName, iJob.JobSite, iJob.JobLocation, " &
                              "iJob.JobStartDate, iJob.JobFinishDate, iJob.JobOrderNumber, iJob.JobAdditionalNote, iTask.iTaskID, iTask.TaskNumber, iTask.TaskDescription, " &
                              "iTask.TaskOrder, iTaskStatus.TaskStatusDescription, iTask.TaskDuration, iTask.TaskComment, iTask.TaskNote, iItem.ItemNo, iItem.ItemDescription, " &
                              "ilnkTaskItems.lnkTaskItemsQuantity, ilnkTaskItems.lnkTaskItemsPicked " &
                              "FROM iJob INNER JOIN iTask ON iJob.JobID = iTask.JobID LEFT OUTER JOIN iTaskStatus ON iTask.TaskStatusID = iTaskStatus.iTaskStatusID " &
                              "LEFT OUTER JOIN ilnkTaskItems ON iTask.iTaskID = ilnkTaskItems.TaskID AND ilnkTaskItems.lnkTaskItemsIsActive = 1 " &
                              "LEFT OUTER JOIN iItem ON ilnkTaskItems.ItemID = iItem.ItemID " &
                              "WHERE (iJob.JobID = @JobID) ORDER BY iTask.TaskOrder, iTask.TaskNumber, iItem.ItemNo",
                              lngJobID, "JobReport")
        Dim dtReport As DataTable = dsReport.Tables(0)
        dtReport.Columns.Add("TaskActualTime", GetType(Double))
        Dim dicActualTime As New Dictionary(Of Guid, Double)
        For Each drReport As DataRow In dtReport.Rows
            Dim guidTaskID As Guid = CType(drReport("iTaskID"), Guid)
            If Not dicActualTime.ContainsKey(guidTaskID) Then dicActualTime(guidTaskID) = clsDbiTimeSheet.CalculateTotalTime(guidTaskID)
            drReport("TaskActualTime") = dicActualTime(guidTaskID)
        Next
        Return dsReport
    End Function

    Private Shared Function FillJobDataSet(ByVal strSQLStatement As String, ByVal lngJobID As Long, ByVal strTableName As String) As DataSet
        Dim dsJob As New DataSet
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using adpJob As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpJob.Fill(dsJob, strTableName)
                End Using
            End Using
        End Using
        Return dsJob
    End Function

End Class
