' Writes changes to a single row of the iTask table, located by its iTaskID GUID, through four
' Update overloads. Two overloads write all twenty non-key columns from typed arguments. The other
' two build the SET clause from caller-supplied SqlParameters, so only the columns those
' parameters name change. Each style exists in two forms: one opens and closes its own connection
' from ApplicationVariables.gConnectionString, the other runs on a connection the caller supplies
' and manages. In every overload, any failure other than a thread abort is rethrown as an
' ApplicationException that carries the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTask

    ''' <summary>
    ''' Overwrites every listed column of the row whose key equals guidiTaskID. An argument of
    ''' Nothing, or a Nullable without a value, stores NULL rather than leaving the column as it
    ''' was; use the ParamArray overload to change only some columns. The number of affected rows is
    ''' not checked, so an unknown key changes nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal guidiTaskID As Guid, _
            ByVal strTaskNumber As String, _
            ByVal dtTaskDate As Nullable(Of DateTime), _
            ByVal decJobID As Nullable(Of Decimal), _
            ByVal strTaskDescription As String, _
            ByVal guidTaskPriorityID As Nullable(Of Guid), _
            ByVal intTaskOrder As Nullable(Of Integer), _
            ByVal decTaskDuration As Nullable(Of Decimal), _
            ByVal guidTaskStatusID As Nullable(Of Guid), _
            ByVal dtTaskStartDate As Nullable(Of DateTime), _
            ByVal dtTaskCompleteDate As Nullable(Of DateTime), _
            ByVal decTaskAssignToID As Nullable(Of Decimal), _
            ByVal intTaskPercentageComplete As Nullable(Of Integer), _
            ByVal strTaskComment As String, _
            ByVal blnTaskIsInvoiced As Nullable(Of Boolean), _
            ByVal intTaskDurationHours As Nullable(Of Integer), _
            ByVal intTaskDurationMins As Nullable(Of Integer), _
            ByVal blnTaskIsFabrication As Nullable(Of Boolean), _
            ByVal blnTaskIsEmailNotification As Nullable(Of Boolean), _
            ByVal strTaskNote As String, _
            ByVal decTaskFixCost As Nullable(Of Decimal) _
        )
        Try

            ' Each placeholder in this fixed text needs a matching parameter added below. If one
            ' is missing, the server rejects the command and the error surfaces through the catch
            ' at the end as an ApplicationException.
            Dim strSql As String = "UPDATE [iTask] SET [TaskNumber] = @TaskNumber, [TaskDate] = @TaskDate, [JobID] = @JobID, [TaskDescription] = @TaskDescription, [TaskPriorityID] = @TaskPriorityID, [TaskOrder] = @TaskOrder, [TaskDuration] = @TaskDuration, [TaskStatusID] = @TaskStatusID, [TaskStartDate] = @TaskStartDate, [TaskCompleteDate] = @TaskCompleteDate, [TaskAssignToID] = @TaskAssignToID, [TaskPercentageComplete] = @TaskPercentageComplete, [TaskComment] = @TaskComment, [TaskIsInvoiced] = @TaskIsInvoiced, [TaskDurationHours] = @TaskDurationHours, [TaskDurationMins] = @TaskDurationMins, [TaskIsFabrication] = @TaskIsFabrication, [TaskIsEmailNotification] = @TaskIsEmailNotification, [TaskNote] = @TaskNote, [TaskFixCost] = @TaskFixCost WHERE [iTaskID] = @iTaskID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' The connection is opened before the command is built because ExecuteNonQuery
                ' needs an open connection.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' The key is only bound in the WHERE clause. This overload never changes it.
                    scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID

                    ' Reference-type strings are tested with Is Nothing. SqlClient treats a
                    ' parameter whose Value is Nothing as not supplied, so DBNull.Value is needed
                    ' to store NULL. An empty string is not Nothing and is stored as an empty
                    ' string.
                    If strTaskNumber Is Nothing Then
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                    End If

                    ' Nullable value types are tested with HasValue. When a value is present,
                    ' assigning the Nullable boxes the underlying value, for example a DateTime or
                    ' Decimal, into the parameter.
                    If Not dtTaskDate.HasValue Then
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                    End If

                    If Not decJobID.HasValue Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If strTaskDescription Is Nothing Then
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                    End If

                    If Not guidTaskPriorityID.HasValue Then
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                    End If

                    If Not intTaskOrder.HasValue Then
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                    End If

                    If Not decTaskDuration.HasValue Then
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                    End If

                    If Not guidTaskStatusID.HasValue Then
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                    End If

                    If Not dtTaskStartDate.HasValue Then
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                    End If

                    If Not dtTaskCompleteDate.HasValue Then
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                    End If

                    If Not decTaskAssignToID.HasValue Then
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                    End If

                    ' No range check is applied to the percentage here; any Integer, including
                    ' negatives or values above 100, is passed to the database unchanged.
                    If Not intTaskPercentageComplete.HasValue Then
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                    End If

                    If strTaskComment Is Nothing Then
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                    End If

                    If Not blnTaskIsInvoiced.HasValue Then
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                    End If

                    ' Hours and minutes are bound independently of decTaskDuration, and nothing in
                    ' this method keeps the three duration values consistent with each other.
                    If Not intTaskDurationHours.HasValue Then
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                    End If

                    If Not intTaskDurationMins.HasValue Then
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                    End If

                    If Not blnTaskIsFabrication.HasValue Then
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                    End If

                    If Not blnTaskIsEmailNotification.HasValue Then
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                    End If

                    If strTaskNote Is Nothing Then
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                    End If

                    If Not decTaskFixCost.HasValue Then
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                    End If

                    ' The rows-affected count returned here is discarded.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                ' End Using disposes, and so closes, the connection even when an exception skips
                ' this explicit Close.
                scConnection.Close()

            End Using ' scConnection

        Catch eThreadCode As Threading.ThreadAbortException

            ' Catching the thread abort ahead of the general handler keeps it from being wrapped
            ' in an ApplicationException, so callers see the original exception type.
            Throw

        Catch e As Exception

            ' The message is prefixed with the method and table name, and the original exception
            ' is kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & e.Message, e)

        End Try
    End Sub

    Friend Shared Sub Update( _
            ByVal guidiTaskID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
        )
        ' Collects one "[Column] = @Column" fragment per parameter, in the order the caller passed
        ' them.
        Dim lFieldUpdateList As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                ' This check throws inside the Try, so the general catch below wraps it too. The
                ' caller sees "clsDbiTask.Update: Error updating record in table "iTask":
                ' Parameter name missing leading '@'..." with this exception as the inner one.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TrimStart removes every leading '@', not just one. The column name is the
                ' bracketed text that remains, so it must match an iTask column exactly or the
                ' server reports an invalid column.
                lFieldUpdateList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' String.Join puts ", " between fragments. Two fragments give "SET [A] = @A, [B] =
            ' @B", and one gives "SET [A] = @A" with no trailing comma.
            Dim strSql As String = "UPDATE [iTask] SET " & String.Join(", ", lFieldUpdateList.ToArray) & " WHERE [iTaskID] = @iTaskID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' The SQL text is built before the connection opens, so a bad parameter name fails
                ' without opening a connection.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' The key parameter is added by this method. The caller's parameters only
                    ' supply SET values.
                    scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
                    ' The caller's parameter objects themselves go into this command's collection,
                    ' so their SqlDbType, size and value are used exactly as the caller set them;
                    ' no DBNull mapping is applied here. A caller wanting NULL must set the
                    ' parameter's Value to DBNull.Value.
                    scCommand.Parameters.AddRange(aspParams)
                    ' As with the full overload, an iTaskID that matches no row updates nothing
                    ' without raising an error.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                ' Redundant with End Using, which closes the connection on every exit path.
                scConnection.Close()

            End Using ' scConnection

        Catch eThreadCode As Threading.ThreadAbortException

            ' Rethrown unwrapped, for the same reason as in the first overload.
            Throw

        Catch e As Exception

            ' The same message prefix is used in all four overloads, so the text alone does not
            ' reveal which overload failed; the inner exception and stack trace do.
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & e.Message, e)

        End Try
    End Sub

    ''' <summary>
    ''' Same full-row overwrite as the first overload, but on the caller's connection. The caller
    ''' must have opened it and remains responsible for closing it; this method does neither. No
    ''' SqlTransaction is assigned to the command, so if the connection has a pending local
    ''' transaction, SqlClient refuses to execute the command.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal guidiTaskID As Guid, _
            ByVal strTaskNumber As String, _
            ByVal dtTaskDate As Nullable(Of DateTime), _
            ByVal decJobID As Nullable(Of Decimal), _
            ByVal strTaskDescription As String, _
            ByVal guidTaskPriorityID As Nullable(Of Guid), _
            ByVal intTaskOrder As Nullable(Of Integer), _
            ByVal decTaskDuration As Nullable(Of Decimal), _
            ByVal guidTaskStatusID As Nullable(Of Guid), _
            ByVal dtTaskStartDate As Nullable(Of DateTime), _
            ByVal dtTaskCompleteDate As Nullable(Of DateTime), _
            ByVal decTaskAssignToID As Nullable(Of Decimal), _
            ByVal intTaskPercentageComplete As Nullable(Of Integer), _
            ByVal strTaskComment As String, _
            ByVal blnTaskIsInvoiced As Nullable(Of Boolean), _
            ByVal intTaskDurationHours As Nullable(Of Integer), _
            ByVal intTaskDurationMins As Nullable(Of Integer), _
            ByVal blnTaskIsFabrication As Nullable(Of Boolean), _
            ByVal blnTaskIsEmailNotification As Nullable(Of Boolean), _
            ByVal strTaskNote As String, _
            ByVal decTaskFixCost As Nullable(Of Decimal) _
        )
        Try

            ' This text is identical to the first overload's statement. A column added to or
            ' removed from one must be changed in both, along with the matching parameter blocks.
            Dim strSql As String = "UPDATE [iTask] SET [TaskNumber] = @TaskNumber, [TaskDate] = @TaskDate, [JobID] = @JobID, [TaskDescription] = @TaskDescription, [TaskPriorityID] = @TaskPriorityID, [TaskOrder] = @TaskOrder, [TaskDuration] = @TaskDuration, [TaskStatusID] = @TaskStatusID, [TaskStartDate] = @TaskStartDate, [TaskCompleteDate] = @TaskCompleteDate, [TaskAssignToID] = @TaskAssignToID, [TaskPercentageComplete] = @TaskPercentageComplete, [TaskComment] = @TaskComment, [TaskIsInvoiced] = @TaskIsInvoiced, [TaskDurationHours] = @TaskDurationHours, [TaskDurationMins] = @TaskDurationMins, [TaskIsFabrication] = @TaskIsFabrication, [TaskIsEmailNotification] = @TaskIsEmailNotification, [TaskNote] = @TaskNote, [TaskFixCost] = @TaskFixCost WHERE [iTaskID] = @iTaskID"

            ' The command is disposed here, but the connection is not, because it belongs to the
            ' caller.
            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID

                ' The parameter blocks below use the same null-to-DBNull mapping as the first
                ' overload, one block per column in the SET list.
                If strTaskNumber Is Nothing Then
                    scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                End If

                If Not dtTaskDate.HasValue Then
                    scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                End If

                If Not decJobID.HasValue Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If strTaskDescription Is Nothing Then
                    scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                End If

                If Not guidTaskPriorityID.HasValue Then
                    scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                End If

                If Not intTaskOrder.HasValue Then
                    scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                End If

                If Not decTaskDuration.HasValue Then
                    scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                End If

                If Not guidTaskStatusID.HasValue Then
                    scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                End If

                If Not dtTaskStartDate.HasValue Then
                    scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                End If

                If Not dtTaskCompleteDate.HasValue Then
                    scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                End If

                If Not decTaskAssignToID.HasValue Then
                    scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                End If

                If Not intTaskPercentageComplete.HasValue Then
                    scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                End If

                If strTaskComment Is Nothing Then
                    scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                End If

                If Not blnTaskIsInvoiced.HasValue Then
                    scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                End If

                ' As in the first overload, hours and minutes are not reconciled with
                ' decTaskDuration.
                If Not intTaskDurationHours.HasValue Then
                    scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                End If

                If Not intTaskDurationMins.HasValue Then
                    scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                End If

                If Not blnTaskIsFabrication.HasValue Then
                    scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                End If

                If Not blnTaskIsEmailNotification.HasValue Then
                    scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                End If

                If strTaskNote Is Nothing Then
                    scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                End If

                If Not decTaskFixCost.HasValue Then
                    scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                End If

                ' Runs on the caller's connection and returns no row count. A missing key is
                ' silent here as well.
                scCommand.ExecuteNonQuery()

            End Using ' scCommand

        Catch eThreadCode As Threading.ThreadAbortException

            ' Keeps thread aborts out of the general wrapper below.
            Throw

        Catch e As Exception

            ' Errors are wrapped, but the caller's connection is left open and in the caller's
            ' hands after a failure.
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & e.Message, e)

        End Try
    End Sub

    ''' <summary>
    ''' Partial update on a caller-supplied, already-open connection. Column names come from
    ''' parameter names as in the other ParamArray overload, and this method neither opens nor
    ''' closes the connection. With an empty parameter list, the statement has nothing after SET and
    ''' fails at the server.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlConnection, _
            ByVal guidiTaskID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
        )
        ' Holds the SET fragments, one per caller parameter, in argument order.
        Dim lFieldUpdateList As New List(Of String)

        Try

            ' A name without a leading '@' aborts the call before any command is created, and the
            ' resulting exception is wrapped by the general catch below.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The placeholder keeps the caller's full name, while the column is that name with
                ' its leading '@' characters removed.
                lFieldUpdateList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' For a single parameter "@TaskComment", this yields "UPDATE [iTask] SET [TaskComment]
            ' = @TaskComment WHERE [iTaskID] = @iTaskID".
            Dim strSql As String = "UPDATE [iTask] SET " & String.Join(", ", lFieldUpdateList.ToArray) & " WHERE [iTaskID] = @iTaskID"

            ' The command is bound to the caller's connection. As in the other caller-connection
            ' overload, no transaction is assigned to it.
            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
                ' The caller's parameter objects are added as they are, so the caller decides each
                ' one's type and whether its value is DBNull.Value.
                scCommand.Parameters.AddRange(aspParams)
                ' Executes once; any server error, such as an unknown column name, is wrapped by
                ' the catch below.
                scCommand.ExecuteNonQuery()

            End Using ' scCommand

        Catch eThreadCode As Threading.ThreadAbortException

            ' Thread aborts pass through unwrapped, as in the other overloads.
            Throw

        Catch e As Exception

            ' The original exception stays available as InnerException; the caller's connection is
            ' left open for the caller to handle.
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & e.Message, e)

        End Try
    End Sub

End Class
