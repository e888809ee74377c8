' Inserts one row into the iTask table through three Insert overloads that all build the same
' parameterized INSERT naming 21 columns. Two overloads each open their own SqlConnection from
' ApplicationVariables.gConnectionString, run the command and then close and dispose the
' connection. The third runs on a connection the caller passes in, which must already be open and
' is left open afterwards. The row key comes either from Guid.NewGuid on the client, which is then
' returned, or from a Guid the caller supplies. Any string that is Nothing, and any nullable
' argument without a value, is written as DBNull.Value so that column is stored as NULL.
Imports CyrofenInventoryBusinessFramework.clsGeneral
Imports CyrofenInventoryBusinessFramework.clsNameValueCollection

Partial Friend NotInheritable Class clsDbiTask

#Region " Insert "

    ''' <summary>
    ''' Creates a new record on the iTask table.
    ''' </summary>
    ''' <param name="strTaskNumber">String data for newly inserted record field [iTask.TaskNumber].</param>
    ''' <param name="dtTaskDate">Date data for newly inserted record field [iTask.TaskDate].</param>
    ''' <param name="decJobID">Decimal data for newly inserted record field [iTask.JobID].</param>
    ''' <param name="strTaskDescription">String data for newly inserted record field [iTask.TaskDescription].</param>
    ''' <param name="guidTaskPriorityID">Guid data for newly inserted record field [iTask.TaskPriorityID].</param>
    ''' <param name="intTaskOrder">Integer data for newly inserted record field [iTask.TaskOrder].</param>
    ''' <param name="decTaskDuration">Decimal data for newly inserted record field [iTask.TaskDuration].</param>
    ''' <param name="guidTaskStatusID">Guid data for newly inserted record field [iTask.TaskStatusID].</param>
    ''' <param name="dtTaskStartDate">Date data for newly inserted record field [iTask.TaskStartDate].</param>
    ''' <param name="dtTaskCompleteDate">Date data for newly inserted record field [iTask.TaskCompleteDate].</param>
    ''' <param name="decTaskAssignToID">Decimal data for newly inserted record field [iTask.TaskAssignToID].</param>
    ''' <param name="intTaskPercentageComplete">Integer data for newly inserted record field [iTask.TaskPercentageComplete].</param>
    ''' <param name="strTaskComment">String data for newly inserted record field [iTask.TaskComment].</param>
    ''' <param name="blnTaskIsInvoiced">Boolean data for newly inserted record field [iTask.TaskIsInvoiced].</param>
    ''' <param name="intTaskDurationHours">Integer data for newly inserted record field [iTask.TaskDurationHours].</param>
    ''' <param name="intTaskDurationMins">Integer data for newly inserted record field [iTask.TaskDurationMins].</param>
    ''' <param name="blnTaskIsFabrication">Boolean data for newly inserted record field [iTask.TaskIsFabrication].</param>
    ''' <param name="blnTaskIsEmailNotification">Boolean data for newly inserted record field [iTask.TaskIsEmailNotification].</param>
    ''' <param name="strTaskNote">String data for newly inserted record field [iTask.TaskNote].</param>
    ''' <param name="decTaskFixCost">Decimal data for newly inserted record field [iTask.TaskFixCost].</param>
    ''' <returns>
    ''' Guid.
    ''' System.Guid data of the newly inserted record field [iTask.iTaskID].
    ''' </returns>
    Friend Overloads Shared Function Insert( _
        ByVal strTaskNumber As String, _
        ByVal dtTaskDate As System.Nullable(Of Date), _
        ByVal decJobID As System.Nullable(Of Decimal), _
        ByVal strTaskDescription As String, _
        ByVal guidTaskPriorityID As System.Nullable(Of System.Guid), _
        ByVal intTaskOrder As System.Nullable(Of Integer), _
        ByVal decTaskDuration As System.Nullable(Of Decimal), _
        ByVal guidTaskStatusID As System.Nullable(Of System.Guid), _
        ByVal dtTaskStartDate As System.Nullable(Of Date), _
        ByVal dtTaskCompleteDate As System.Nullable(Of Date), _
        ByVal decTaskAssignToID As System.Nullable(Of Decimal), _
        ByVal intTaskPercentageComplete As System.Nullable(Of Integer), _
        ByVal strTaskComment As String, _
        ByVal blnTaskIsInvoiced As System.Nullable(Of Boolean), _
        ByVal intTaskDurationHours As System.Nullable(Of Integer), _
        ByVal intTaskDurationMins As System.Nullable(Of Integer), _
        ByVal blnTaskIsFabrication As System.Nullable(Of Boolean), _
        ByVal blnTaskIsEmailNotification As System.Nullable(Of Boolean), _
        ByVal strTaskNote As String, _
        ByVal decTaskFixCost As System.Nullable(Of Decimal) _
    ) As System.Guid
        ' This overload needs only the field values. It picks the key itself, opens a private
        ' connection, and returns the iTaskID of the row it just wrote. All three overloads use
        ' the same procedure name, so the error text alone does not show which overload failed.
        Const strProcedureName As String = "clsDbiTask.Insert"

        'create the record:
        Dim scConnection As System.Data.SqlClient.SqlConnection
        ' The command is assigned just before the inner Try, so when that Try's Finally runs, this
        ' variable holds the command built here.
        Dim scCommand As System.Data.SqlClient.SqlCommand
        Dim strSQLInsert As String
        ' The key is chosen on the client before the INSERT runs. Because of that, no second query
        ' is needed to learn the new row's identity.
        Dim guidRecordID As System.Guid

        ' This Try covers everything from building the SQL to closing the connection. A bad
        ' connection string, a failed Open, bad parameter data or a rejected INSERT all reach the
        ' wrapping Catch at the bottom.
        Try
            'define sql insert statement:
            strSQLInsert = _
                "INSERT INTO [iTask] " & _
                "([iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost]) " & _
                "VALUES " & _
                "(@iTaskID, @TaskNumber, @TaskDate, @JobID, @TaskDescription, @TaskPriorityID, @TaskOrder, @TaskDuration, @TaskStatusID, @TaskStartDate, @TaskCompleteDate, @TaskAssignToID, @TaskPercentageComplete, @TaskComment, @TaskIsInvoiced, @TaskDurationHours, @TaskDurationMins, @TaskIsFabrication, @TaskIsEmailNotification, @TaskNote, @TaskFixCost)"

            'create a new record guid:
            guidRecordID = Guid.NewGuid()

            'create connection and command objects:
            scConnection = New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            ' The connection object is created outside this Try but opened inside it. If Open
            ' throws, the matching Finally still disposes the object.
            Try
                'open the connection:
                scConnection.Open()

                ' The command is bound to the newly opened connection and given no transaction.
                ' The single INSERT therefore commits on its own as soon as ExecuteNonQuery
                ' returns.
                scCommand = New System.Data.SqlClient.SqlCommand(strSQLInsert, scConnection)
                ' SqlClient binds parameters by name, so the Add calls need not follow the column
                ' order. Every @name in strSQLInsert must get exactly one parameter. Adding a
                ' column means changing the column list, the VALUES list and this block in all
                ' three overloads.
                Try
                    'set the command parameters:
                    scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidRecordID
                    ' Strings are tested with Is Nothing rather than HasValue, and only Nothing
                    ' becomes DBNull.Value. The NVarChar parameter has no explicit size, so
                    ' SqlClient takes the size from the string that is passed.
                    If strTaskNumber Is Nothing Then
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                    End If
                    ' A Nullable without a value would box to Nothing, and SqlClient treats a
                    ' parameter whose Value is Nothing as not supplied, which makes the INSERT
                    ' fail. Sending DBNull.Value instead stores NULL. When a value is present,
                    ' boxing the Nullable yields the plain Date.
                    If dtTaskDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' SqlDbType.DateTime only accepts dates from the year 1753 onward. A Date
                        ' such as Date.MinValue (year 1) makes the command fail, and the caller
                        ' receives that as the ApplicationException thrown below.
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                    End If
                    If decJobID.HasValue = False Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        ' No precision or scale is set on this Decimal parameter, so SqlClient
                        ' derives both from the value passed. For example, 12 goes out with no
                        ' decimal places and 12.5 with one.
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If strTaskDescription Is Nothing Then
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                    End If
                    ' Priority and status are Guid references written exactly as given. Nothing
                    ' here checks that they match an existing row; a mismatch only surfaces if the
                    ' database itself rejects the row.
                    If guidTaskPriorityID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                    End If
                    If intTaskOrder.HasValue = False Then
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                    End If
                    ' TaskDuration, TaskDurationHours and TaskDurationMins are three independent
                    ' parameters, and nothing here derives one from another. A caller passing 1.5,
                    ' 1 and 30 and a caller passing 1.5, 2 and 0 both get their numbers stored
                    ' unchanged.
                    If decTaskDuration.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                    End If
                    If guidTaskStatusID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                    End If
                    If dtTaskStartDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                    End If
                    ' The start date and complete date are filled separately. A complete date
                    ' earlier than the start date is not rejected here.
                    If dtTaskCompleteDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                    End If
                    If decTaskAssignToID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                    End If
                    ' The percentage is not range-checked in this method, so 150 or -5 is sent
                    ' exactly as passed.
                    If intTaskPercentageComplete.HasValue = False Then
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                    End If
                    If strTaskComment Is Nothing Then
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                    End If
                    ' Bit parameters map True to 1 and False to 0. A Nullable(Of Boolean) without
                    ' a value stores NULL, a third state distinct from False.
                    If blnTaskIsInvoiced.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                    End If
                    If intTaskDurationHours.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                    End If
                    If intTaskDurationMins.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                    End If
                    If blnTaskIsFabrication.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                    End If
                    If blnTaskIsEmailNotification.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                    End If
                    If strTaskNote Is Nothing Then
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                    End If
                    ' TaskFixCost is the last of the twenty field parameters. Together with
                    ' @iTaskID that makes 21 Add calls, one for each placeholder in the VALUES
                    ' list.
                    If decTaskFixCost.HasValue = False Then
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                    End If

                    'execute the query:
                    scCommand.ExecuteNonQuery()
                Finally
                    ' This runs whether ExecuteNonQuery succeeded or threw, releasing the command
                    ' before control returns to the outer Try.
                    If (scCommand IsNot Nothing) Then CType(scCommand, IDisposable).Dispose()
                End Try
                'close the connection:
                scConnection.Close()
            Finally
                ' This runs on success and on failure. When an exception skipped the Close call
                ' above, disposing the SqlConnection still closes it, so the connection is
                ' released in both cases.
                If (scConnection IsNot Nothing) Then CType(scConnection, IDisposable).Dispose()
            End Try
        Catch taex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged instead of wrapped, so code that
            ' handles thread aborts still sees that exception type.
            Throw
        Catch ex As Exception
            ' Every other failure becomes an ApplicationException whose message starts with
            ' clsDbiTask.Insert: Error inserting record to table "iTask": followed by the original
            ' message. The original exception is kept as InnerException, with its type and stack
            ' trace. Callers catch ApplicationException here and must look at InnerException to
            ' tell, say, a SqlException from an argument error.
            Throw New System.ApplicationException(strProcedureName & ": Error inserting record to table ""iTask"": " & ex.Message, ex)
        End Try

        ' This line is reached only when nothing was thrown, so the returned Guid belongs to a row
        ' the INSERT wrote. On failure the caller gets the exception and never sees the generated
        ' key.
        Return guidRecordID
    End Function

    ''' <summary>
    ''' Creates a new record on the iTask table.
    ''' </summary>
    ''' <param name="guidiTaskID">Guid data for newly inserted record field [iTask.iTaskID].</param>
    ''' <param name="strTaskNumber">String data for newly inserted record field [iTask.TaskNumber].</param>
    ''' <param name="dtTaskDate">Date data for newly inserted record field [iTask.TaskDate].</param>
    ''' <param name="decJobID">Decimal data for newly inserted record field [iTask.JobID].</param>
    ''' <param name="strTaskDescription">String data for newly inserted record field [iTask.TaskDescription].</param>
    ''' <param name="guidTaskPriorityID">Guid data for newly inserted record field [iTask.TaskPriorityID].</param>
    ''' <param name="intTaskOrder">Integer data for newly inserted record field [iTask.TaskOrder].</param>
    ''' <param name="decTaskDuration">Decimal data for newly inserted record field [iTask.TaskDuration].</param>
    ''' <param name="guidTaskStatusID">Guid data for newly inserted record field [iTask.TaskStatusID].</param>
    ''' <param name="dtTaskStartDate">Date data for newly inserted record field [iTask.TaskStartDate].</param>
    ''' <param name="dtTaskCompleteDate">Date data for newly inserted record field [iTask.TaskCompleteDate].</param>
    ''' <param name="decTaskAssignToID">Decimal data for newly inserted record field [iTask.TaskAssignToID].</param>
    ''' <param name="intTaskPercentageComplete">Integer data for newly inserted record field [iTask.TaskPercentageComplete].</param>
    ''' <param name="strTaskComment">String data for newly inserted record field [iTask.TaskComment].</param>
    ''' <param name="blnTaskIsInvoiced">Boolean data for newly inserted record field [iTask.TaskIsInvoiced].</param>
    ''' <param name="intTaskDurationHours">Integer data for newly inserted record field [iTask.TaskDurationHours].</param>
    ''' <param name="intTaskDurationMins">Integer data for newly inserted record field [iTask.TaskDurationMins].</param>
    ''' <param name="blnTaskIsFabrication">Boolean data for newly inserted record field [iTask.TaskIsFabrication].</param>
    ''' <param name="blnTaskIsEmailNotification">Boolean data for newly inserted record field [iTask.TaskIsEmailNotification].</param>
    ''' <param name="strTaskNote">String data for newly inserted record field [iTask.TaskNote].</param>
    ''' <param name="decTaskFixCost">Decimal data for newly inserted record field [iTask.TaskFixCost].</param>
    Friend Overloads Shared Sub Insert( _
        ByVal guidiTaskID As System.Guid, _
        ByVal strTaskNumber As String, _
        ByVal dtTaskDate As System.Nullable(Of Date), _
        ByVal decJobID As System.Nullable(Of Decimal), _
        ByVal strTaskDescription As String, _
        ByVal guidTaskPriorityID As System.Nullable(Of System.Guid), _
        ByVal intTaskOrder As System.Nullable(Of Integer), _
        ByVal decTaskDuration As System.Nullable(Of Decimal), _
        ByVal guidTaskStatusID As System.Nullable(Of System.Guid), _
        ByVal dtTaskStartDate As System.Nullable(Of Date), _
        ByVal dtTaskCompleteDate As System.Nullable(Of Date), _
        ByVal decTaskAssignToID As System.Nullable(Of Decimal), _
        ByVal intTaskPercentageComplete As System.Nullable(Of Integer), _
        ByVal strTaskComment As String, _
        ByVal blnTaskIsInvoiced As System.Nullable(Of Boolean), _
        ByVal intTaskDurationHours As System.Nullable(Of Integer), _
        ByVal intTaskDurationMins As System.Nullable(Of Integer), _
        ByVal blnTaskIsFabrication As System.Nullable(Of Boolean), _
        ByVal blnTaskIsEmailNotification As System.Nullable(Of Boolean), _
        ByVal strTaskNote As String, _
        ByVal decTaskFixCost As System.Nullable(Of Decimal) _
    )
        ' This overload runs the same INSERT as the key-generating one, but the iTaskID comes from
        ' the caller and nothing is returned, since the caller already holds the key. The caller
        ' must pass a key that is not yet in use. If the table rejects a repeated iTaskID, that
        ' error reaches the caller as the ApplicationException below.
        Const strProcedureName As String = "clsDbiTask.Insert"

        'create the record:
        Dim scConnection As System.Data.SqlClient.SqlConnection
        Dim scCommand As System.Data.SqlClient.SqlCommand
        Dim strSQLInsert As String

        ' No key is generated in this overload, so the Try starts directly with the SQL text and
        ' there is no local Guid to return.
        Try
            'define sql insert statement:
            strSQLInsert = _
                "INSERT INTO [iTask] " & _
                "([iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost]) " & _
                "VALUES " & _
                "(@iTaskID, @TaskNumber, @TaskDate, @JobID, @TaskDescription, @TaskPriorityID, @TaskOrder, @TaskDuration, @TaskStatusID, @TaskStartDate, @TaskCompleteDate, @TaskAssignToID, @TaskPercentageComplete, @TaskComment, @TaskIsInvoiced, @TaskDurationHours, @TaskDurationMins, @TaskIsFabrication, @TaskIsEmailNotification, @TaskNote, @TaskFixCost)"


            'create connection and command objects:
            scConnection = New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            ' Each call opens and closes its own connection. With the default SqlClient connection
            ' pooling, the physical connection is usually reused, so repeated calls do not each
            ' pay a full login.
            Try
                'open the connection:
                scConnection.Open()

                ' This command text is identical to the other two overloads. Any change to the
                ' column or VALUES list must be made in all three strings, or the overloads will
                ' write different columns.
                scCommand = New System.Data.SqlClient.SqlCommand(strSQLInsert, scConnection)
                ' The parameter block matches the first overload line for line. The only
                ' difference is that @iTaskID takes the caller's Guid.
                Try
                    'set the command parameters:
                    scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
                    ' The same null rule as in the other overloads applies: Nothing or no value
                    ' becomes DBNull.Value, and anything else is sent unchanged.
                    If strTaskNumber Is Nothing Then
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                    End If
                    If dtTaskDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' The Date is sent with its time part. SqlDbType.DateTime stores time to
                        ' about a three-hundredth of a second, so 10:15:30.001 may be read back as
                        ' 10:15:30.000.
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                    End If
                    If decJobID.HasValue = False Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If strTaskDescription Is Nothing Then
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                    End If
                    If guidTaskPriorityID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                    End If
                    If intTaskOrder.HasValue = False Then
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                    End If
                    If decTaskDuration.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                    End If
                    If guidTaskStatusID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                    End If
                    If dtTaskStartDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                    End If
                    If dtTaskCompleteDate.HasValue = False Then
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                    End If
                    If decTaskAssignToID.HasValue = False Then
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                    End If
                    If intTaskPercentageComplete.HasValue = False Then
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                    End If
                    If strTaskComment Is Nothing Then
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                    End If
                    If blnTaskIsInvoiced.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                    End If
                    If intTaskDurationHours.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                    End If
                    If intTaskDurationMins.HasValue = False Then
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                    End If
                    If blnTaskIsFabrication.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                    End If
                    If blnTaskIsEmailNotification.HasValue = False Then
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                    End If
                    ' TaskNote and TaskComment are separate NVarChar parameters. A caller with
                    ' only one text passes Nothing for the other, which stores NULL in that
                    ' column.
                    If strTaskNote Is Nothing Then
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                    End If
                    If decTaskFixCost.HasValue = False Then
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                    End If

                    'execute the query:
                    scCommand.ExecuteNonQuery()
                Finally
                    ' This runs even when ExecuteNonQuery throws, so a failed insert still
                    ' disposes its command.
                    If (scCommand IsNot Nothing) Then CType(scCommand, IDisposable).Dispose()
                End Try
                'close the connection:
                scConnection.Close()
            Finally
                ' This also closes the connection on the error path, where the explicit Close
                ' above was skipped.
                If (scConnection IsNot Nothing) Then CType(scConnection, IDisposable).Dispose()
            End Try
        Catch taex As System.Threading.ThreadAbortException
            ' The exception is rethrown unchanged so that a thread abort is not reported as an
            ' insert error.
            Throw
        Catch ex As Exception
            ' The wrapped message has the same text in all three overloads. Only the inner
            ' exception shows whether, for example, a repeated key or a connection failure caused
            ' it.
            Throw New System.ApplicationException(strProcedureName & ": Error inserting record to table ""iTask"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new record on the iTask table.
    ''' </summary>
    ''' <param name="scConnection">Connection to SQL-Database.</param>
    ''' <param name="strTaskNumber">String data for newly inserted record field [iTask.TaskNumber].</param>
    ''' <param name="dtTaskDate">Date data for newly inserted record field [iTask.TaskDate].</param>
    ''' <param name="decJobID">Decimal data for newly inserted record field [iTask.JobID].</param>
    ''' <param name="strTaskDescription">String data for newly inserted record field [iTask.TaskDescription].</param>
    ''' <param name="guidTaskPriorityID">Guid data for newly inserted record field [iTask.TaskPriorityID].</param>
    ''' <param name="intTaskOrder">Integer data for newly inserted record field [iTask.TaskOrder].</param>
    ''' <param name="decTaskDuration">Decimal data for newly inserted record field [iTask.TaskDuration].</param>
    ''' <param name="guidTaskStatusID">Guid data for newly inserted record field [iTask.TaskStatusID].</param>
    ''' <param name="dtTaskStartDate">Date data for newly inserted record field [iTask.TaskStartDate].</param>
    ''' <param name="dtTaskCompleteDate">Date data for newly inserted record field [iTask.TaskCompleteDate].</param>
    ''' <param name="decTaskAssignToID">Decimal data for newly inserted record field [iTask.TaskAssignToID].</param>
    ''' <param name="intTaskPercentageComplete">Integer data for newly inserted record field [iTask.TaskPercentageComplete].</param>
    ''' <param name="strTaskComment">String data for newly inserted record field [iTask.TaskComment].</param>
    ''' <param name="blnTaskIsInvoiced">Boolean data for newly inserted record field [iTask.TaskIsInvoiced].</param>
    ''' <param name="intTaskDurationHours">Integer data for newly inserted record field [iTask.TaskDurationHours].</param>
    ''' <param name="intTaskDurationMins">Integer data for newly inserted record field [iTask.TaskDurationMins].</param>
    ''' <param name="blnTaskIsFabrication">Boolean data for newly inserted record field [iTask.TaskIsFabrication].</param>
    ''' <param name="blnTaskIsEmailNotification">Boolean data for newly inserted record field [iTask.TaskIsEmailNotification].</param>
    ''' <param name="strTaskNote">String data for newly inserted record field [iTask.TaskNote].</param>
    ''' <param name="decTaskFixCost">Decimal data for newly inserted record field [iTask.TaskFixCost].</param>
    ''' <returns>
    ''' Guid.
    ''' System.Guid data of the newly inserted record field [iTask.iTaskID].
    ''' </returns>
    Friend Overloads Shared Function Insert( _
        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
        ByVal strTaskNumber As String, _
        ByVal dtTaskDate As System.Nullable(Of Date), _
        ByVal decJobID As System.Nullable(Of Decimal), _
        ByVal strTaskDescription As String, _
        ByVal guidTaskPriorityID As System.Nullable(Of System.Guid), _
        ByVal intTaskOrder As System.Nullable(Of Integer), _
        ByVal decTaskDuration As System.Nullable(Of Decimal), _
        ByVal guidTaskStatusID As System.Nullable(Of System.Guid), _
        ByVal dtTaskStartDate As System.Nullable(Of Date), _
        ByVal dtTaskCompleteDate As System.Nullable(Of Date), _
        ByVal decTaskAssignToID As System.Nullable(Of Decimal), _
        ByVal intTaskPercentageComplete As System.Nullable(Of Integer), _
        ByVal strTaskComment As String, _
        ByVal blnTaskIsInvoiced As System.Nullable(Of Boolean), _
        ByVal intTaskDurationHours As System.Nullable(Of Integer), _
        ByVal intTaskDurationMins As System.Nullable(Of Integer), _
        ByVal blnTaskIsFabrication As System.Nullable(Of Boolean), _
        ByVal blnTaskIsEmailNotification As System.Nullable(Of Boolean), _
        ByVal strTaskNote As String, _
        ByVal decTaskFixCost As System.Nullable(Of Decimal) _
    ) As System.Guid
        ' This overload runs on a connection the caller owns: it never opens, closes or disposes
        ' scConnection. The connection must already be open, because SqlClient refuses to execute
        ' on a closed one, and it stays open afterwards for the caller's next command. As in the
        ' first overload, the key is generated on the client.
        Const strProcedureName As String = "clsDbiTask.Insert"

        'define record identifier:
        Dim guidNewRecordID As System.Guid

        'create the record:
        Dim scCommand As System.Data.SqlClient.SqlCommand
        Dim strSQLInsert As String

        ' There is no inner connection Try here, unlike the other overloads; only the command is
        ' created and disposed in this method.
        Try
            'define sql insert statement:
            strSQLInsert = _
                "INSERT INTO [iTask] " & _
                "([iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost]) " & _
                "VALUES " & _
                "(@iTaskID, @TaskNumber, @TaskDate, @JobID, @TaskDescription, @TaskPriorityID, @TaskOrder, @TaskDuration, @TaskStatusID, @TaskStartDate, @TaskCompleteDate, @TaskAssignToID, @TaskPercentageComplete, @TaskComment, @TaskIsInvoiced, @TaskDurationHours, @TaskDurationMins, @TaskIsFabrication, @TaskIsEmailNotification, @TaskNote, @TaskFixCost)"

            'create a new record guid:
            guidNewRecordID = Guid.NewGuid()

            ' The command is created with no Transaction. With SqlClient, if the caller has begun
            ' a local transaction on scConnection through BeginTransaction, executing a command
            ' without that transaction throws InvalidOperationException. A Nothing connection is
            ' accepted by the constructor, but ExecuteNonQuery then fails, and both cases surface
            ' as the ApplicationException below.
            scCommand = New System.Data.SqlClient.SqlCommand(strSQLInsert, scConnection)
            ' Parameters are filled exactly as in the other overloads, with the locally generated
            ' key as @iTaskID.
            Try
                'set the command parameters:
                scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidNewRecordID
                If strTaskNumber Is Nothing Then
                    scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                End If
                If dtTaskDate.HasValue = False Then
                    scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                End If
                ' JobID is optional here, as in the other overloads. With no value the row gets a
                ' NULL JobID, and nothing in this method requires a job to exist.
                If decJobID.HasValue = False Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If strTaskDescription Is Nothing Then
                    scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                End If
                If guidTaskPriorityID.HasValue = False Then
                    scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                End If
                If intTaskOrder.HasValue = False Then
                    scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                End If
                If decTaskDuration.HasValue = False Then
                    scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                End If
                If guidTaskStatusID.HasValue = False Then
                    scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                End If
                If dtTaskStartDate.HasValue = False Then
                    scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                End If
                If dtTaskCompleteDate.HasValue = False Then
                    scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                End If
                If decTaskAssignToID.HasValue = False Then
                    scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                End If
                If intTaskPercentageComplete.HasValue = False Then
                    scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                End If
                If strTaskComment Is Nothing Then
                    scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                End If
                If blnTaskIsInvoiced.HasValue = False Then
                    scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                End If
                If intTaskDurationHours.HasValue = False Then
                    scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                End If
                ' Minutes are not folded into hours. TaskDurationHours 1 with TaskDurationMins 90
                ' is stored as exactly those two numbers, not as 2 and 30.
                If intTaskDurationMins.HasValue = False Then
                    scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                End If
                If blnTaskIsFabrication.HasValue = False Then
                    scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                End If
                If blnTaskIsEmailNotification.HasValue = False Then
                    scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                End If
                If strTaskNote Is Nothing Then
                    scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                End If
                ' The fix cost travels as a Decimal, so a value such as 19.99 stays exact on the
                ' way to the database, without the binary rounding a Double would bring.
                If decTaskFixCost.HasValue = False Then
                    scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                End If

                'execute the query:
                scCommand.ExecuteNonQuery()
            Finally
                ' Only the command is disposed here; the caller's connection stays open and usable
                ' after both success and failure.
                If (scCommand IsNot Nothing) Then CType(scCommand, IDisposable).Dispose()
            End Try

        Catch taex As System.Threading.ThreadAbortException
            ' The exception is rethrown unchanged for the same reason as in the other overloads,
            ' so the thread abort keeps its own type.
            Throw
        Catch ex As Exception
            ' The caller's connection stays open after a failure, because this method never closes
            ' it. Whether to keep using it or close it is left to the caller.
            Throw New System.ApplicationException(strProcedureName & ": Error inserting record to table ""iTask"": " & ex.Message, ex)
        End Try

        ' The key is returned only after ExecuteNonQuery completed without an exception. The
        ' caller can use it at once, for example in further commands on the same open connection.
        Return guidNewRecordID
    End Function

#End Region

End Class
