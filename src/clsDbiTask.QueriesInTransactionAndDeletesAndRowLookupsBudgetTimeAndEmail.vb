' Reads, deletes and bulk-updates rows of the iTask table, and filters typed iTask tables already
' held in memory. The database filter builders and the in-memory lookups share one convention:
' each parameter name, minus its leading '@', must be the exact column name it filters on. Methods
' that take no connection open and close their own from gConnectionString. The others run on the
' caller's connection, which must already be open, and some also run on the caller's transaction.
' ResetEmail clears the TaskIsEmailNotification flag, and the non-summary query in GetTaskToEmail
' picks only tasks where that flag is NULL.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTask

    ''' <summary>
    ''' Access the database to Get a particular record
    ''' </summary>
    ''' <param name="scConnection">The connection to access</param>
    ''' <param name="aspParams"></param>
    ''' <returns>The single record</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask

        Try
            ' Holds one "[Column] = @Column" term per parameter. With no parameters the list stays
            ' empty, no WHERE clause is added, and every iTask row is fetched.
            Dim lstrFilters As New List(Of String)

            ' Assume that there is no special WHERE clause
            Dim strSQLStatement As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add any parameters used for record selection
            For Each spParam As SqlParameter In aspParams
                ' A name without '@' could not match the placeholder written into the SQL, so it
                ' is refused before any SQL runs. This exception is then caught below and wrapped
                ' like any other error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " &
                                                   spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, so "@TaskNumber" gives the term
                ' "[TaskNumber] = @TaskNumber". The value itself stays in the parameter and is
                ' never written into the SQL text.
                lstrFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add filters to SQL statement as "WHERE" clause
            If lstrFilters.Count > 0 Then
                ' Terms are joined with AND, so a row is returned only if it matches every
                ' parameter, e.g. "WHERE [JobID] = @JobID AND [TaskStatusID] = @TaskStatusID".
                strSQLStatement += " WHERE " & Join(lstrFilters.ToArray(), " AND ")
            End If

            ' Fetch the data
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)
                ' The same parameter objects are attached to this command, so their names must
                ' line up with the placeholders built above.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFillDataTable As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dstToReturn As New clsDsiTask
                    ' Fill opens and closes the connection itself if it is closed, and puts the
                    ' rows into a table named "iTask" in the returned set. If nothing matches,
                    ' that table is empty; it is not Nothing.
                    sdaToFillDataTable.Fill(dstToReturn, "iTask")
                    Return dstToReturn
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not wrapped in the ApplicationException
            ' below.
            Throw

        Catch excError As Exception
            ' Wraps every other failure, including the missing '@' check, with the table name and
            ' keeps the original as the inner exception.
            Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " &
                                           excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Access the database to Get a particular record
    ''' </summary>
    ''' <param name="scConnection">The connection to access</param>
    ''' <param name="aspParams">The parameters to use to select the record</param>
    ''' <returns>The single record</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask

        Try
            Dim lstrFilters As New List(Of String)

            ' Assume that there is no special WHERE clause
            Dim strSQLStatement As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add any parameters used for record selection
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " &
                                                   spParam.ParameterName)
                End If
                ' Only String values are matched with LIKE, so the caller supplies any wildcards,
                ' e.g. "Weld%" gives "[TaskDescription] LIKE @TaskDescription". A string with no
                ' wildcard acts as an equality test, and every other type is matched exactly.
                If TypeOf spParam.Value Is String Then
                    lstrFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add filters to SQL statement as "WHERE" clause
            If lstrFilters.Count > 0 Then
                strSQLStatement += " WHERE " & Join(lstrFilters.ToArray(), " AND ")
            End If

            ' Fetch the data
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFillDataTable As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    Dim dstToReturn As New clsDsiTask
                    sdaToFillDataTable.Fill(dstToReturn, "iTask")
                    Return dstToReturn
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " &
                                           excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Access the database to Delete a particular record
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Delete(ByVal guidiTaskID As System.Guid)
        Try
            ' Declare the SQL statement to use to delete data
            Dim strSQLStatement As String = "DELETE FROM [iTask] WHERE [iTaskID] = @iTaskID"

            ' This overload owns its connection, and the Using block closes it even when the
            ' delete throws. Deleting an ID that does not exist affects zero rows and raises no
            ' error.
            Using cnConnection As New SqlConnection(gConnectionString)
                'Open the Connection
                cnConnection.Open()

                Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, cnConnection)
                    'Assign the parameters to the command
                    cmdToExecute.Parameters.AddWithValue("@iTaskID", guidiTaskID)

                    'Excecute the command
                    cmdToExecute.ExecuteNonQuery()
                End Using
                'Close the connection
                cnConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.Delete: Error deleting data from table ""iTask"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Access the database to Delete a particular record
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidiTaskID As System.Guid)
        Try
            ' Declare the SQL statement to use to delete data
            Dim strSQLStatement As String = "DELETE FROM [iTask] WHERE [iTaskID] = @iTaskID"

            ' Runs on the caller's connection, which must already be open. The connection is left
            ' open for the caller.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, scConnection)
                'Assign the parameters to the command
                cmdToExecute.Parameters.AddWithValue("@iTaskID", guidiTaskID)
                'Excecute the command
                cmdToExecute.ExecuteNonQuery()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.Delete: Error deleting data from table ""iTask"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Access the database to Delete a particular record
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiTaskID As System.Guid)
        Try
            ' Declare the SQL statement to use to delete data
            Dim strSQLStatement As String = "DELETE FROM [iTask] WHERE [iTaskID] = @iTaskID"

            ' Same delete enlisted in the caller's transaction, so it commits or rolls back with
            ' the caller's other work. The transaction must belong to scConnection.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, scConnection, stTransaction)
                'Assign the parameters to the command
                cmdToExecute.Parameters.AddWithValue("@iTaskID", guidiTaskID)
                'Excecute the command
                cmdToExecute.ExecuteNonQuery()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.Delete: Error deleting data from table ""iTask"": " & excError.Message, excError)
        End Try

    End Sub


    ''' <summary>
    ''' Access internal memory to get a single record
    ''' wtih multiple filter parameters
    ''' </summary>
    ''' <param name="dtTable">The table to select from</param>
    ''' <param name="aspParams">The parameters used for selection</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function LookupDataRowFromTable(ByVal dtTable As clsDtiTask,
                                                  ByVal ParamArray aspParams() As SqlParameter) As clsDriTask
        ' Collects terms in DataTable.Select filter syntax, not SQL. Values are written straight
        ' into the text, because Select has no parameters.
        Dim lstrFilters As New List(Of String)

        Try
            ' Add any parameters used for record selection
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " &
                                                   spParam.ParameterName)
                End If
                ' A single quote is doubled to escape it, e.g. "O'Brien" becomes TaskNumber =
                ' 'O''Brien'.
                If TypeOf spParam.Value Is String Then
                    lstrFilters.Add(spParam.ParameterName.Substring(1) & " = '" &
                                     CType(spParam.Value, String).Replace("'", "''") & "'")
                ElseIf TypeOf spParam.Value Is Boolean Then
                    ' The Boolean is turned into its text form and quoted, giving e.g.
                    ' TaskIsInvoiced = 'True'.
                    lstrFilters.Add(spParam.ParameterName.Substring(1) & " = '" &
                                     CType(spParam.Value, Boolean) & "'")
                ElseIf TypeOf spParam.Value Is DateTime Then
                    ' The invariant culture's date format is used so that the filter text does not
                    ' depend on the machine's regional settings.
                    lstrFilters.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat,
                                     spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
                ElseIf IsNumeric(spParam.Value) Then
                    ' The invariant number format always uses '.' as the decimal point, e.g. 2.5
                    ' gives TaskOrder = 2.5 even under a culture that writes 2,5.
                    lstrFilters.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.NumberFormat,
                                     spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
                Else
                    ' Any other value type, such as a Guid, is refused. The error is then wrapped
                    ' by the handler below.
                    Throw New ApplicationException("Cannot select by data type '" & spParam.Value.GetType.ToString &
                                                   "' on field [" & spParam.ParameterName.Substring(1) & "]")
                End If
            Next


            ' Select only matching values
            Dim adrToReturn() As clsDriTask = CType(
                                   dtTable.Select(String.Join(" AND ", lstrFilters.ToArray)), clsDriTask())

            ' return a data row
            If adrToReturn Is Nothing OrElse adrToReturn.Length = 0 Then
                ' No match gives Nothing rather than an exception, so callers must test for
                ' Nothing. With no parameters the filter is empty and Select returns every row, so
                ' the first row comes back.
                Return Nothing
            Else
                ' Only the first match is returned and any others are ignored, so the filters
                ' should identify a single row.
                Return adrToReturn(0)
            End If

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.LookupDataRowFromTable: Error filtering data in table ""iTask"": " &
                                           excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Access internal memory to get a data set of records
    ''' wtih multiple filter parameters
    ''' </summary>
    ''' <param name="dtTable">The table to select from</param>
    ''' <param name="aspParams">The parameters used for selection</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function LookupDataTableFromTable(ByVal dtTable As clsDtiTask,
                                                    ByVal ParamArray aspParams() As SqlParameter) As clsDtiTask
        Dim lstrFilters As New List(Of String)

        Try
            ' Create data table to return
            Dim dtToReturn As New clsDtiTask

            ' Add any parameters used for record selection
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " &
                                                   spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstrFilters.Add(spParam.ParameterName.Substring(1) & " = '" &
                                     CType(spParam.Value, String).Replace("'", "''") & "'")
                ElseIf TypeOf spParam.Value Is Boolean Then
                    lstrFilters.Add(spParam.ParameterName.Substring(1) & " = '" &
                                     CType(spParam.Value, Boolean) & "'")
                ElseIf TypeOf spParam.Value Is DateTime Then
                    lstrFilters.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat,
                                     spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
                ElseIf IsNumeric(spParam.Value) Then
                    lstrFilters.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.NumberFormat,
                                     spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
                Else
                    Throw New ApplicationException("Cannot select by data type '" & spParam.Value.GetType.ToString &
                                                   "' on field [" & spParam.ParameterName.Substring(1) & "]")
                End If
            Next

            ' Select only matching values
            Dim adrFiltered() As clsDriTask = CType(
                dtTable.Select(String.Join(" AND ", lstrFilters.ToArray)), clsDriTask())
            ' Rows are copied into a fresh table, so the source table is never changed. No match
            ' gives an empty table rather than Nothing.
            If Not adrFiltered Is Nothing Then
                ' If values were found, import them into the new data table
                For Each drRow As clsDriTask In adrFiltered
                    ' ImportRow copies each row's values and its row state, so rows that were
                    ' added or changed in the source keep that state in the result.
                    dtToReturn.ImportRow(drRow)
                Next
            End If

            ' return the new table
            Return dtToReturn

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTask.LookupDataTableFromTable: Error filtering data in table ""iTask"": " &
                                           excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Runs a join so that one round trip gets both numbers. The task number is returned and the
    ''' job number comes back through the ByRef argument. If no row matches, "" is returned and
    ''' strJobNumber keeps whatever the caller passed in.
    ''' </summary>
    Friend Shared Function GetJobNumberAndTaskNumber(ByVal guidTaskID As Guid, ByRef strJobNumber As String) As String
        Dim strTaskNumber As String = ""
        ' Declare the SQL statement to use to select data
        Dim strSQLStatement As String
        strSQLStatement = "SELECT iJob.JobNo, iTask.TaskNumber, iTask.iTaskID FROM iTask INNER JOIN iJob ON iTask.JobID = iJob.JobID WHERE (iTask.iTaskID = @iTaskID)"

        Using cnConnection As New SqlConnection(gConnectionString)
            'Open the Connection
            cnConnection.Open()

            ' Open a command for the connection
            Dim cmdSelect As SqlCommand = New SqlCommand(strSQLStatement, cnConnection)

            With cmdSelect
                .Parameters.AddWithValue("@iTaskID", guidTaskID).Value = guidTaskID
            End With

            Dim rdrSatffMember As SqlDataReader = cmdSelect.ExecuteReader()
            While rdrSatffMember.Read
                ' If several rows were read, the last one would win, because each pass overwrites
                ' both values.
                strJobNumber = CStr(rdrSatffMember("JobNo"))
                strTaskNumber = CStr(rdrSatffMember("TaskNumber"))
            End While
            rdrSatffMember.Close()
            'Close the connection
            cnConnection.Close()
        End Using
        Return strTaskNumber
    End Function

    ''' <summary>
    ''' Gives the task's fixed cost divided by the labour rate and rounded to two decimals. A NULL
    ''' cost gives -1 and a zero cost gives 0, so callers can tell "no fixed cost" apart from
    ''' "zero". Opens its own connection.
    ''' </summary>
    Friend Shared Function GetFixCost(ByVal guidiTaskID As Guid, ByVal decLabourRate As Decimal) As Decimal
        ' Declare the SQL statement to use to select data
        Dim strSQLStatement As String
        strSQLStatement = "SELECT TaskFixCost FROM iTask WHERE (iTaskID = @iTaskID)"

        Dim strFixCost As String
        Using cnConnection As New SqlConnection(gConnectionString)
            'Open the Connection
            cnConnection.Open()

            ' Open a command for the connection
            Dim cmdSelect As SqlCommand = New SqlCommand(strSQLStatement, cnConnection)

            With cmdSelect
                .Parameters.AddWithValue("@iTaskID", guidiTaskID).Value = guidiTaskID
            End With

            Dim rdrSatffMember As SqlDataReader = cmdSelect.ExecuteReader()
            While rdrSatffMember.Read
                ' -1 marks a NULL column and is left alone by the positive-only division below.
                If rdrSatffMember.Item("TaskFixCost") Is DBNull.Value Then
                    strFixCost = CStr(-1) ' There is no fix cost for this task
                Else
                    strFixCost = CStr(rdrSatffMember.Item("TaskFixCost"))
                End If
            End While
            rdrSatffMember.Close()
            'Close the connection
            cnConnection.Close()
        End Using
        ' Only positive costs are divided. For example, a cost of 150 at a rate of 60 gives
        ' FormatNumber(2.5, 2) = "2.50", which returns 2.50. When no row matches, the string stays
        ' Nothing, and CDbl and CDec turn that into 0.
        If CDbl(strFixCost) > 0 Then
            strFixCost = FormatNumber(CDbl(strFixCost) / decLabourRate, 2)
        End If
        ' FormatNumber works in the current culture, and CDec parses in that same culture, so the
        ' result survives the round trip through text.
        Return CDec(strFixCost)
    End Function

    ''' <summary>
    ''' Clears the e-mail flag on every task that has one. This makes every task eligible again for
    ''' the non-summary query in GetTaskToEmail, which picks only NULL flags.
    ''' </summary>
    Friend Shared Sub ResetEmail()
        ' The two parts join as "WHERE(Not ...)" with no space between them. This is still valid
        ' SQL because a parenthesis follows WHERE.
        Dim strSQLStatement As String = "UPDATE iTask SET TaskIsEmailNotification = NULL WHERE" &
                                        "(Not (TaskIsEmailNotification Is NULL))"

        Using cnConnection As New SqlConnection(gConnectionString)
            'Open the Connection
            cnConnection.Open()

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, cnConnection)
                'Excecute the command
                cmdToExecute.ExecuteNonQuery()
            End Using

            'Close the connection
            cnConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Needs the caller's connection open, and leaves it open. The result is the budget formatted
    ''' as hours:minutes from the TaskDurationHours and TaskDurationMins columns of the task with
    ''' this job and description.
    ''' </summary>
    Friend Shared Function GetBugetTime(ByVal cnn As SqlConnection, ByVal lngJobID As Long,
                                        ByVal strTaskDescription As String) As String
        Dim strBugetTime As String
        Dim strSQLSatement As String = "SELECT TaskDuration, TaskDurationHours, TaskDurationMins " &
                                       "FROM iTask WHERE (JobID = @JobID) AND (TaskDescription = @TaskDescription)"

        Dim cmdSelect As New SqlCommand(strSQLSatement, cnn)
        With cmdSelect
            .Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
            .Parameters.AddWithValue("@TaskDescription", strTaskDescription).Value = strTaskDescription
        End With
        Dim rdrStaffMember As SqlDataReader = cmdSelect.ExecuteReader
        While rdrStaffMember.Read
            'Populate the Budget Time
            strBugetTime = rdrStaffMember("TaskDurationHours") & ":"
            ' Right("00" & mins, 2) pads the minutes to two digits. For example, 3 hours and 5
            ' minutes gives "3:" & Right("005", 2) = "3:05". When several rows match, the last row
            ' read wins.
            strBugetTime = strBugetTime & Microsoft.VisualBasic.Right("00" & rdrStaffMember("TaskDurationMins"), 2)
        End While
        rdrStaffMember.Close()
        ' With no matching row the string is still Nothing, so the budget shows as "0:00".
        If String.IsNullOrEmpty(strBugetTime) Then strBugetTime = "0:00"
        Return strBugetTime
    End Function

    ''' <summary>
    ''' Same lookup by job and description on the caller's open connection, but returns the raw
    ''' TaskDuration value as a number. When no row matches, CDbl of the Nothing string gives 0.
    ''' </summary>
    Friend Shared Function GetBugetTimeMinutes(ByVal cnn As SqlConnection, ByVal lngJobID As Long, ByVal strTaskDescription As String) As Double
        Dim strBugetTime As String
        Dim strSQLSatement As String = "SELECT TaskDuration, TaskDurationHours, TaskDurationMins " &
                                       "FROM iTask WHERE (JobID = @JobID) AND (TaskDescription = @TaskDescription)"

        Dim cmdSelect As New SqlCommand(strSQLSatement, cnn)
        With cmdSelect
            .Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
            .Parameters.AddWithValue("@TaskDescription", strTaskDescription).Value = strTaskDescription
        End With
        Dim rdrStaffMember As SqlDataReader = cmdSelect.ExecuteReader
        While rdrStaffMember.Read
            ' Each matching row overwrites the previous one, so with duplicate descriptions in a
            ' job the last row read decides the result.
            strBugetTime = CStr(rdrStaffMember("TaskDuration"))
        End While
        rdrStaffMember.Close()
        Return CDbl(strBugetTime)
    End Function


    ''' <summary>
    ''' Looks up by task ID on its own connection. The join to iTaskStatus leaves out tasks whose
    ''' status description is 'Complete'.
    ''' </summary>
    Friend Shared Function GetBugetTime(ByVal guidTaskID As System.Guid) As Double
        ' Declare the SQL statement to use to select data
        Dim Sql As String = "SELECT iTask.TaskDuration FROM iTask INNER JOIN " &
                            "iTaskStatus ON iTask.TaskStatusID = iTaskStatus.iTaskStatusID " &
                            "WHERE (iTask.iTaskID = @iTaskID) AND (iTaskStatus.TaskStatusDescription <> N'Complete')"

        ' Starts at the Double default of 0. A finished task or an unknown ID reads no row, so 0
        ' is returned.
        Dim dblBugetTime As Double
        Using cnn As New SqlConnection(gConnectionString)

            ' Open a command for the connection
            Dim cmd As New SqlCommand(Sql, cnn)
            'Open the Connection
            cnn.Open()
            With cmd
                .Parameters.AddWithValue("@iTaskID", guidTaskID).Value = guidTaskID
            End With

            Dim dvTime As SqlDataReader = cmd.ExecuteReader()

            While dvTime.Read
                dblBugetTime = CDbl(dvTime(0))
            End While
            dvTime.Close()
            'Close the connection
            cnn.Close()
        End Using
        Return dblBugetTime
    End Function

    ''' <summary>
    ''' Returns job/task pairs that have timesheet entries, in a table named "iTimeSheet", ordered
    ''' by JobID. GROUP BY folds many timesheet rows for the same job and task into one row.
    ''' </summary>
    Friend Shared Function GetTaskToEmail(ByVal blnIsSummary As Boolean) As DataSet
        Dim dst As New DataSet
        Dim strSQLSatement As String

        ' Summary mode ignores dates and the e-mail flag. It takes every task that is not
        ' 'Complete' on a job that is not inactive, complete or pending.
        If blnIsSummary Then
            strSQLSatement = "SELECT iTimeSheet.JobID, iTimeSheet.TaskID, iJob.JobNo, iJob.JobDescription, " &
                             "iTask.TaskDescription FROM iTimeSheet INNER JOIN iJob ON iTimeSheet.JobID = iJob.JobID " &
                             "INNER JOIN iTask ON iTimeSheet.TaskID = iTask.iTaskID INNER JOIN iTaskStatus ON " &
                             "iTask.TaskStatusID = iTaskStatus.iTaskStatusID WHERE " &
                             "(iTaskStatus.TaskStatusDescription <> N'Complete') AND (iJob.JobIsInactive = 0) AND " &
                             "(iJob.JobIsComplete = 0) AND (iJob.JobIsPending = 0) GROUP BY iTimeSheet.JobID, " &
                             "iTimeSheet.TaskID, iJob.JobNo, iJob.JobDescription, iTask.TaskDescription " &
                             "ORDER BY iTimeSheet.JobID"
        Else
            ' Daily mode takes timesheets whose start falls between 00:00:00 and 23:59:59 of the
            ' current local day, and only tasks whose e-mail flag is NULL. The date is built from
            ' Now in yyyy-MM-dd form, so the window follows the clock of the machine running this
            ' code.
            strSQLSatement = "SELECT iTimeSheet.JobID, iTimeSheet.TaskID, iJob.JobNo, iJob.JobDescription, " &
                             "iTask.TaskDescription FROM iTimeSheet INNER JOIN iJob ON iTimeSheet.JobID = iJob.JobID " &
                             "INNER JOIN iTask ON iTimeSheet.TaskID = iTask.iTaskID INNER JOIN iTaskStatus ON " &
                             "iTask.TaskStatusID = iTaskStatus.iTaskStatusID WHERE (TimeSheetStartDate " &
                             "BETWEEN CONVERT(DATETIME, '" & Format(Now, "yyyy-MM-dd") & " 00:00:00', 102) AND " &
                             "CONVERT(DATETIME, '" & Format(Now, "yyyy-MM-dd") & " 23:59:59', 102)) " &
                             "AND (iTask.TaskIsEmailNotification IS NULL) GROUP BY iTimeSheet.JobID, " &
                             "iTimeSheet.TaskID, iJob.JobNo, iJob.JobDescription, iTask.TaskDescription " &
                             "ORDER BY iTimeSheet.JobID"
        End If

        Using cnn As New SqlConnection(gConnectionString)

            'Open a command for the connection
            Dim cmd As New SqlCommand(strSQLSatement, cnn)
            'Open the Connection
            cnn.Open()
            Dim adp As New SqlDataAdapter(cmd)
            ' Fill puts the rows into a new table in the set, so an empty result still gives a
            ' DataSet holding an empty "iTimeSheet" table.
            adp.Fill(dst, "iTimeSheet")

            'Close the connection
            cnn.Close()
        End Using
        Return dst
    End Function

    ' This function is to run the Update TaskStatus function
    Friend Shared Sub UpdatetaskStatus()
        ' Marks tasks complete. A task is included if it is still 'Active', has at least one
        ' timesheet with an 'end' action, and sits on a job that is neither complete nor inactive.
        ' The task's complete date is set from that timesheet's date.
        Dim dstTask As New DataSet
        ' The ID for the 'Complete' status is looked up once and reused for every task updated
        ' below.
        Dim CompleteID As Guid = clsDbiTaskStatus.GetID("Complete")

        ' Rows are ordered by TimeSheetDate ascending. A task with several 'end' timesheets
        ' appears once per timesheet and is updated each time, so the latest date is written last
        ' and is the one that remains.
        Dim strSQLSatement As String = "SELECT iTask.iTaskID, iTimeSheet.TimeSheetID, " &
                                   "iTimeSheetAction.TimeSheetActionDescription, " &
                                   "iTaskStatus.TaskStatusDescription, iJob.JobIsComplete, " &
                                   "iJob.JobIsInactive, iTimeSheet.TimeSheetDate FROM " &
                                   "iTimeSheetAction INNER JOIN iTimeSheet ON " &
                                   "iTimeSheetAction.TimeSheetActionID = " &
                                   "iTimeSheet.TimeSheetActionID INNER JOIN iTask ON " &
                                   "iTimeSheet.TaskID = iTask.iTaskID INNER JOIN " &
                                   "iTaskStatus ON iTask.TaskStatusID = " &
                                   "iTaskStatus.iTaskStatusID INNER JOIN iJob ON " &
                                   "iTask.JobID = iJob.JobID WHERE " &
                                   "(iTimeSheetAction.TimeSheetActionDescription = N'end') " &
                                   "AND (iTaskStatus.TaskStatusDescription = N'Active') " &
                                   "AND (iJob.JobIsComplete = 0) AND (iJob.JobIsInactive = 0) " &
                                   "ORDER BY iTimeSheet.TimeSheetDate"

        ' Get the Active Tasks and last action date.
        Using cnn As New SqlConnection(gConnectionString)
            'Open a command for the connection
            Dim cmd As New SqlCommand(strSQLSatement, cnn)
            'Open the Connection
            cnn.Open()
            Dim adp As New SqlDataAdapter(cmd)
            adp.Fill(dstTask, "Task")

            'Close the connection
            cnn.Close()
        End Using
        'Get each task and update the TaskCompleteDate and TaskStatus using ID's
        For i As Integer = 0 To dstTask.Tables(0).Rows.Count - 1
            ' Update all tasks to be complete- dont care that there was a Start action for the record
            Using cnn As New SqlConnection(gConnectionString)
                'Open the Connection
                cnn.Open()
                ' Update is called with the task ID and named parameters for the columns to set.
                ' The names follow the same '@' plus column-name convention used by the filter
                ' builders.
                Update(cnn,
                       CType(dstTask.Tables(0).Rows(i).Item("iTaskID"), Guid),
                       New SqlParameter("@TaskCompleteDate", dstTask.Tables(0).Rows(i).Item("TimeSheetDate")),
                       New SqlParameter("@TaskStatusID", CompleteID))
                ' Each task is updated on its own short-lived connection with no shared
                ' transaction. If an update throws, the tasks already updated stay updated, and
                ' the loop stops there.
                cnn.Close()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Replaces NULL in TaskIsFabrication with 0 (false) on every row, so later reads of that flag
    ''' see a plain true or false. Like ResetEmail, the joined text reads "WHERE(...)".
    ''' </summary>
    Friend Shared Sub UpdateNullIsFabricationToFalse()
        Dim strSQLStatement As String = "UPDATE iTask SET TaskIsFabrication = 0 WHERE" &
                                        "(TaskIsFabrication Is NULL)"

        Using cnConnection As New SqlConnection(gConnectionString)
            'Open the Connection
            cnConnection.Open()

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQLStatement, cnConnection)
                'Excecute the command
                cmdToExecute.ExecuteNonQuery()
            End Using

            'Close the connection
            cnConnection.Close()
        End Using
    End Sub

End Class
