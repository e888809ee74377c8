Partial Friend NotInheritable Class clsDbiTimeSheet

    ''' <summary>
    ''' Minutes worked on the task, from all its timesheet entries. See TimeSheetMinutes for how the
    ''' entries are paired.
    ''' </summary>
    Friend Shared Function CalculateTotalTime(ByVal guidTaskID As Guid) As Double
        Dim dtTimeSheet As New DataTable
        Dim strSQLStatement As String = "SELECT iTimeSheet.TaskID, iTimeSheet.ContactID, iTimeSheet.TimeSheetStartDate, iTimeSheetAction.TimeSheetActionDescription " &
                                        "FROM iTimeSheet INNER JOIN iTimeSheetAction ON iTimeSheet.TimeSheetActionID = iTimeSheetAction.TimeSheetActionID " &
                                        "WHERE (iTimeSheet.TaskID = @TaskID) ORDER BY iTimeSheet.ContactID, iTimeSheet.TimeSheetStartDate"
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskID", guidTaskID)
                Using adpTimeSheet As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpTimeSheet.Fill(dtTimeSheet)
                End Using
            End Using
        End Using
        Return TimeSheetMinutes(dtTimeSheet)
    End Function

    ''' <summary>
    ''' Minutes worked between dtFrom (from midnight) and dtTo (to 23:59:59) on the job's tasks
    ''' with the description strTaskDescription ("Travel", "Recertification" ...). The connection
    ''' belongs to the caller, must be open, and stays open.
    ''' </summary>
    Friend Shared Function GetActualTime(ByVal cnn As SqlClient.SqlConnection, ByVal lngJobID As Long, ByVal strTaskDescription As String, ByVal dtFrom As Date, ByVal dtTo As Date) As Double
        Dim dtTimeSheet As New DataTable
        Dim strSQLStatement As String = "SELECT iTimeSheet.TaskID, iTimeSheet.ContactID, iTimeSheet.TimeSheetStartDate, iTimeSheetAction.TimeSheetActionDescription " &
                                        "FROM iTimeSheet INNER JOIN iTimeSheetAction ON iTimeSheet.TimeSheetActionID = iTimeSheetAction.TimeSheetActionID " &
                                        "INNER JOIN iTask ON iTimeSheet.TaskID = iTask.iTaskID " &
                                        "WHERE (iTask.JobID = @JobID) AND (iTask.TaskDescription = @TaskDescription) " &
                                        "AND (iTimeSheet.TimeSheetStartDate BETWEEN @DateFrom AND @DateTo) " &
                                        "ORDER BY iTimeSheet.TaskID, iTimeSheet.ContactID, iTimeSheet.TimeSheetStartDate"
        Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnn)
            cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
            cmdSelect.Parameters.AddWithValue("@TaskDescription", strTaskDescription)
            cmdSelect.Parameters.AddWithValue("@DateFrom", dtFrom.Date)
            cmdSelect.Parameters.AddWithValue("@DateTo", dtTo.Date.AddDays(1).AddSeconds(-1))
            Using adpTimeSheet As New SqlClient.SqlDataAdapter(cmdSelect)
                adpTimeSheet.Fill(dtTimeSheet)
            End Using
        End Using
        Return TimeSheetMinutes(dtTimeSheet)
    End Function

    ''' <summary>
    ''' Each timesheet row is one action of one person on one task at TimeSheetStartDate. A person's
    ''' work on a task runs from an action that opens it up to the next 'end' action; the minutes of
    ''' all such spans are added up. An opening with no 'end' after it (work still going on) counts
    ''' nothing. Rows must come ordered by task, person and time.
    ''' </summary>
    Private Shared Function TimeSheetMinutes(ByVal dtTimeSheet As DataTable) As Double
        Dim dblMinutes As Double = 0
        Dim strKey As String = Nothing
        Dim objStart As Object = Nothing
        For Each drEntry As DataRow In dtTimeSheet.Rows
            ' A new task or person closes nothing and starts afresh.
            Dim strEntryKey As String = drEntry("TaskID").ToString & "|" & drEntry("ContactID").ToString
            If strEntryKey <> strKey Then
                strKey = strEntryKey
                objStart = Nothing
            End If
            If drEntry("TimeSheetStartDate") Is DBNull.Value Then Continue For
            If String.Equals(Trim(drEntry("TimeSheetActionDescription").ToString), "end", StringComparison.OrdinalIgnoreCase) Then
                If objStart IsNot Nothing Then
                    dblMinutes += CDate(drEntry("TimeSheetStartDate")).Subtract(CDate(objStart)).TotalMinutes
                    objStart = Nothing
                End If
            ElseIf objStart Is Nothing Then
                objStart = drEntry("TimeSheetStartDate")
            End If
        Next
        Return dblMinutes
    End Function

    ''' <summary>
    ''' The time of the job's first timesheet entry; Nothing when the job has none.
    ''' </summary>
    Friend Shared Function GetStartJobDate(ByVal lngJobID As Long) As Nullable(Of Date)
        Return GetJobTimeSheetDate("SELECT MIN(TimeSheetStartDate) FROM iTimeSheet WHERE (JobID = @JobID)", lngJobID)
    End Function

    ''' <summary>
    ''' The time of the job's last timesheet entry; Nothing when the job has none.
    ''' </summary>
    Friend Shared Function GetFinishJobDate(ByVal lngJobID As Long) As Nullable(Of Date)
        Return GetJobTimeSheetDate("SELECT MAX(TimeSheetStartDate) FROM iTimeSheet WHERE (JobID = @JobID)", lngJobID)
    End Function

    Private Shared Function GetJobTimeSheetDate(ByVal strSQLStatement As String, ByVal lngJobID As Long) As Nullable(Of Date)
        Dim objDate As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                objDate = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objDate Is Nothing OrElse objDate Is DBNull.Value Then Return Nothing
        Return CDate(objDate)
    End Function

End Class
