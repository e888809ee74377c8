' Reads and writes rows of the iTask table through SqlClient. Updates run on a connection and
' transaction that the caller supplies, while every read opens its own connection from
' ApplicationVariables.gConnectionString and fills a clsDtiTask table. The overloads that take
' SqlParameter arrays build their SET or WHERE clause from the parameter names, so a parameter
' named "@TaskNote" targets column [TaskNote]. Every method rethrows ThreadAbortException
' unchanged and wraps any other failure in an ApplicationException that keeps the original as its
' inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTask

#Region "Data Methods"
    ''' <summary>
    ''' Overwrites all twenty data columns of the iTask row whose key is guidiTaskID, as one
    ''' statement within the caller's transaction. The caller must pass an open connection, and a
    ''' transaction that belongs to that connection or Nothing. An argument that is Nothing or has
    ''' no value writes SQL NULL, so this overload cannot leave a column unchanged. If no row has
    ''' that key, the statement affects zero rows and no error is raised.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidiTaskID As Guid, _
        ByVal strTaskNumber As String, _
        ByVal dtTaskDate As Date?, _
        ByVal decJobID As Decimal?, _
        ByVal strTaskDescription As String, _
        ByVal guidTaskPriorityID As Guid?, _
        ByVal intTaskOrder As Integer?, _
        ByVal decTaskDuration As Decimal?, _
        ByVal guidTaskStatusID As Guid?, _
        ByVal dtTaskStartDate As Date?, _
        ByVal dtTaskCompleteDate As Date?, _
        ByVal decTaskAssignToID As Decimal?, _
        ByVal intTaskPercentageComplete As Integer?, _
        ByVal strTaskComment As String, _
        ByVal blnTaskIsInvoiced As Boolean?, _
        ByVal intTaskDurationHours As Integer?, _
        ByVal intTaskDurationMins As Integer?, _
        ByVal blnTaskIsFabrication As Boolean?, _
        ByVal blnTaskIsEmailNotification As Boolean?, _
        ByVal strTaskNote As String, _
        ByVal decTaskFixCost As Decimal? _
    )
        Try
            ' Each @name in this statement must match a parameter added below, or the server
            ' reports an undeclared variable.
            Dim strSql As String = "UPDATE [iTask] SET [TaskNumber] = @TaskNumber, [TaskDate] = @TaskDate, [JobID] = @JobID, [TaskDescription] = @TaskDescription, [TaskPriorityID] = @TaskPriorityID, [TaskOrder] = @TaskOrder, [TaskDuration] = @TaskDuration, [TaskStatusID] = @TaskStatusID, [TaskStartDate] = @TaskStartDate, [TaskCompleteDate] = @TaskCompleteDate, [TaskAssignToID] = @TaskAssignToID, [TaskPercentageComplete] = @TaskPercentageComplete, [TaskComment] = @TaskComment, [TaskIsInvoiced] = @TaskIsInvoiced, [TaskDurationHours] = @TaskDurationHours, [TaskDurationMins] = @TaskDurationMins, [TaskIsFabrication] = @TaskIsFabrication, [TaskIsEmailNotification] = @TaskIsEmailNotification, [TaskNote] = @TaskNote, [TaskFixCost] = @TaskFixCost WHERE [iTaskID] = @iTaskID"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' The key is never null, so it is bound directly, without the null check the other
                ' columns need.
                scmCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
                ' SqlClient does not send a parameter whose Value is Nothing, so DBNull.Value is
                ' assigned explicitly to write a NULL. The same null check is repeated for every
                ' nullable column that follows.
                If strTaskNumber Is Nothing Then
                    scmCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskNumber", SqlDbType.NVarChar).Value = strTaskNumber
                End If
                If Not dtTaskDate.HasValue Then
                    scmCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    ' HasValue is True here, so the nullable Date holds a value, and that value is
                    ' what the parameter sends.
                    scmCommand.Parameters.Add("@TaskDate", SqlDbType.DateTime).Value = dtTaskDate
                End If
                If Not decJobID.HasValue Then
                    scmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If strTaskDescription Is Nothing Then
                    scmCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskDescription", SqlDbType.NVarChar).Value = strTaskDescription
                End If
                If Not guidTaskPriorityID.HasValue Then
                    scmCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskPriorityID", SqlDbType.UniqueIdentifier).Value = guidTaskPriorityID
                End If
                If Not intTaskOrder.HasValue Then
                    scmCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskOrder", SqlDbType.Int).Value = intTaskOrder
                End If
                If Not decTaskDuration.HasValue Then
                    scmCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskDuration", SqlDbType.Decimal).Value = decTaskDuration
                End If
                If Not guidTaskStatusID.HasValue Then
                    scmCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskStatusID", SqlDbType.UniqueIdentifier).Value = guidTaskStatusID
                End If
                If Not dtTaskStartDate.HasValue Then
                    scmCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskStartDate", SqlDbType.DateTime).Value = dtTaskStartDate
                End If
                If Not dtTaskCompleteDate.HasValue Then
                    scmCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskCompleteDate", SqlDbType.DateTime).Value = dtTaskCompleteDate
                End If
                If Not decTaskAssignToID.HasValue Then
                    scmCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskAssignToID", SqlDbType.Decimal).Value = decTaskAssignToID
                End If
                If Not intTaskPercentageComplete.HasValue Then
                    scmCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskPercentageComplete", SqlDbType.Int).Value = intTaskPercentageComplete
                End If
                If strTaskComment Is Nothing Then
                    scmCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskComment", SqlDbType.NVarChar).Value = strTaskComment
                End If
                If Not blnTaskIsInvoiced.HasValue Then
                    scmCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = DBNull.Value
                Else
                    ' A True or False value is sent as a bit of 1 or 0, and NULL stays a possible
                    ' third state.
                    scmCommand.Parameters.Add("@TaskIsInvoiced", SqlDbType.Bit).Value = blnTaskIsInvoiced
                End If
                If Not intTaskDurationHours.HasValue Then
                    scmCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskDurationHours", SqlDbType.Int).Value = intTaskDurationHours
                End If
                If Not intTaskDurationMins.HasValue Then
                    scmCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskDurationMins", SqlDbType.Int).Value = intTaskDurationMins
                End If
                If Not blnTaskIsFabrication.HasValue Then
                    scmCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskIsFabrication", SqlDbType.Bit).Value = blnTaskIsFabrication
                End If
                If Not blnTaskIsEmailNotification.HasValue Then
                    scmCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskIsEmailNotification", SqlDbType.Bit).Value = blnTaskIsEmailNotification
                End If
                If strTaskNote Is Nothing Then
                    scmCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskNote", SqlDbType.NVarChar).Value = strTaskNote
                End If
                If Not decTaskFixCost.HasValue Then
                    scmCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@TaskFixCost", SqlDbType.Decimal).Value = decTaskFixCost
                End If
                ' The number of affected rows is discarded, so callers cannot tell an updated row
                ' from a missing one.
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            ' The message is prefixed with the method and table names, and the SqlException or
            ' other cause stays available as InnerException.
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidiTaskID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )
        Dim strlstParams As New List(Of String)
        Try
            For Each spCurrParam As SqlParameter In aspParams
                ' This check runs inside the Try, so a bad name is rethrown by the outer Catch
                ' with the "clsDbiTask.Update" prefix added. No SQL is sent to the server in that
                ' case.
                If Not spCurrParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrParam.ParameterName)
                ' The column name is the parameter name with its leading @ characters removed and
                ' wrapped in brackets, and the parameter itself supplies the value.
                strlstParams.Add("[" & spCurrParam.ParameterName.TrimStart("@"c) & "] = " & spCurrParam.ParameterName)
            Next

            ' Columns are joined with commas in the order the parameters were passed, and the row
            ' is still selected by key.
            Dim strSql As String = "UPDATE [iTask] SET " & String.Join(", ", strlstParams.ToArray()) & " WHERE [iTaskID] = @iTaskID"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
                ' The caller's SqlParameter objects themselves join this command's collection, so
                ' they cannot be added to another command's collection while they remain here.
                scmCommand.Parameters.AddRange(aspParams)
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.Update: Error updating record in table ""iTask"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the entire iTask table and returns its first row in whatever order the server produced
    ''' it. It returns Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriTask
        Dim rowData As clsDriTask = Nothing
        Try
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            ' Each read opens a separate connection, so it takes no part in a transaction passed
            ' to Update.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        ' Disposing the table at End Using does not detach the returned row, and
                        ' that row still refers to the table.
                        Using dtiTable As New clsDtiTask()
                            sdaAdapter.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                ' The cast requires clsDtiTask to create rows of type clsDriTask.
                                ' Otherwise an InvalidCastException is thrown and then wrapped by
                                ' the Catch below.
                                rowData = CType(dtiTable.Rows(0), clsDriTask)
                            End If
                        End Using
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return rowData
    End Function

    Friend Shared Function GetDataRow( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDriTask
        Dim rowData As clsDriTask = Nothing
        Try
            Dim strlstParams As New List(Of String)
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            For Each spCurrParam As SqlParameter In aspParams
                If Not spCurrParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrParam.ParameterName)
                ' Trim removes @ from both ends of the name, whereas the partial Update removes it
                ' only from the start.
                strlstParams.Add("[" & spCurrParam.ParameterName.Trim("@"c) & "] = " & spCurrParam.ParameterName)
            Next
            ' Strings.Join combines the conditions with AND, so every condition must hold for a
            ' row to match.
            If strlstParams.Count > 0 Then strSql &= " WHERE " & Join(strlstParams.ToArray(), " AND ")
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    ' The parameters are bound under the same names that were used to build the
                    ' WHERE text, which keeps the text and the values paired.
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtiTable As New clsDtiTask()
                            sdaAdapter.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                rowData = CType(dtiTable.Rows(0), clsDriTask)
                            End If
                        End Using
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return rowData
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriTask
        Dim rowData As clsDriTask = Nothing
        Try
            Dim strlstParams As New List(Of String)
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            For Each spCurrParam As SqlParameter In aspParams
                If Not spCurrParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrParam.ParameterName)
                ' The choice depends on the runtime type of Value when the call is made. A Nothing
                ' or DBNull value therefore falls through to "=".
                If TypeOf spCurrParam.Value Is String Then
                    strlstParams.Add("[" & spCurrParam.ParameterName.Trim("@"c) & "] LIKE " & spCurrParam.ParameterName)
                Else
                    strlstParams.Add("[" & spCurrParam.ParameterName.Trim("@"c) & "] = " & spCurrParam.ParameterName)
                End If
            Next
            If strlstParams.Count > 0 Then strSql &= " WHERE " & Join(strlstParams.ToArray(), " AND ")
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtiTable As New clsDtiTask()
                            sdaAdapter.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                rowData = CType(dtiTable.Rows(0), clsDriTask)
                            End If
                        End Using
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return rowData
    End Function

    ''' <summary>
    ''' Fetches a single row by its key and returns Nothing if no row has that key.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal guidiTaskID As Guid _
    ) As clsDriTask
        Dim rowData As clsDriTask = Nothing
        Try
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    ' AddWithValue infers the UniqueIdentifier type from the Guid argument.
                    scmCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtiTable As New clsDtiTask()
                            sdaAdapter.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                rowData = CType(dtiTable.Rows(0), clsDriTask)
                            End If
                        End Using
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return rowData
    End Function

    ''' <summary>
    ''' Returns every iTask row with no ORDER BY, so row order is whatever the server returns. The
    ''' table is an empty clsDtiTask, not Nothing, when iTask has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiTask
        Dim dtiTable As clsDtiTask
        Try
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        ' The table is created inside the adapter's Using but is not disposed,
                        ' because it is returned to the caller, who then owns it.
                        dtiTable = New clsDtiTask()
                        sdaAdapter.Fill(dtiTable)
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns all rows sorted by strOrderBy, which is appended as raw SQL after ORDER BY. The
    ''' caller must therefore pass column names and directions that are valid for the server.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String _
    ) As clsDtiTask
        Dim dtiTable As clsDtiTask
        Try
            ' The pattern accepts only word characters, square brackets, dots, whitespace and
            ' commas, and requires at least one character. "[TaskDate] DESC, TaskOrder" passes,
            ' while Nothing, an empty string or any text containing a quote or a semicolon is
            ' rejected. The rejection is raised inside the Try, so it reaches the caller wrapped a
            ' second time.
            If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] ORDER BY " & strOrderBy
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        dtiTable = New clsDtiTask()
                        sdaAdapter.Fill(dtiTable)
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            ' Failures here carry the "clsDbiTask.GetDataTable" prefix, as in the unsorted
            ' overload.
            Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns all rows that equal every supplied parameter, with the conditions joined by AND as
    ''' in the filtered GetDataRow. It returns an empty table rather than Nothing when nothing
    ''' matches, and the whole table when no parameters are given.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTask
        Dim dtiTable As clsDtiTask
        Try
            Dim strlstParams As New List(Of String)
            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            For Each spCurrParam As SqlParameter In aspParams
                If Not spCurrParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrParam.ParameterName)
                strlstParams.Add("[" & spCurrParam.ParameterName.Trim("@"c) & "] = " & spCurrParam.ParameterName)
            Next
            ' The WHERE clause is added only when at least one parameter exists, because an empty
            ' condition list would leave a dangling WHERE.
            If strlstParams.Count > 0 Then strSql &= " WHERE " & Join(strlstParams.ToArray(), " AND ")
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scnConnection)
                    ' Parameter values are bound rather than concatenated, so only the column
                    ' names come from the text built above.
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        dtiTable = New clsDtiTask()
                        sdaAdapter.Fill(dtiTable)
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Do nothing here
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
        End Try
        Return dtiTable
    End Function
#End Region

End Class
