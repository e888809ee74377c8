' Reads rows of the iTask table through a caller-supplied SqlConnection and returns them in a
' clsDtiTask object or a clsDsiTask DataSet. Every method builds a SELECT over the same fixed
' column list, then adds optional WHERE and ORDER BY text, and fills the result through a
' SqlDataAdapter. WHERE clauses come from the caller's SqlParameter names: "=" for exact matches,
' or LIKE for string values in the Like variants. The Sort variants pass the caller's order text
' through BuildOrderBy, which accepts only names from its own column list. Each method wraps any
' failure in an ApplicationException, except ThreadAbortException, which is rethrown unchanged.
#Region "clsDbiTask Class"
Partial Friend NotInheritable Class clsDbiTask

#Region "Read Methods"
    'DataTable Methods
    'DataSet Methods

#Region "DataTable Methods"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Returns strongly typed DataTable.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDbiTask.clsDtiTask
        ' Name validation and BuildOrderBy both run inside this Try, so their exceptions are also
        ' caught below and reach the caller wrapped in an ApplicationException, with the original
        ' as InnerException.
        Try
            ' Collects one predicate per parameter. They are joined with AND, so a row must
            ' satisfy every parameter to be returned.
            Dim lstWhere As New List(Of String)

            ' Note: This example method does not support ordered results as there are
            ' no primary keys. One or more columns need to be specified to order by
            ' in order to use this method.

            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    ' This exception is thrown inside the Try, so the caller receives it wrapped a
                    ' second time by the general catch at the end of the method.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' The column name comes from the parameter name with the '@' removed. For example,
                ' "@JobID" yields "[JobID] = @JobID". Trim strips '@' from both ends, and the
                ' column must exist in iTask or the server rejects the query.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' With an empty ParamArray no WHERE is added, so every row of iTask is returned,
            ' sorted.
            If lstWhere.Count > 0 Then
                ' For example, parameters @JobID and @TaskStatusID give " WHERE [JobID] = @JobID
                ' AND [TaskStatusID] = @TaskStatusID".
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended after WHERE because SQL requires that order. BuildOrderBy
            ' throws on blank, unknown or malformed items.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)


            ' The connection is owned by the caller, and only the command and adapter are disposed
            ' here. Fill opens a closed connection and closes it again afterwards, while an
            ' already open connection is left open.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' The parameters become members of this command's collection. SqlClient refuses a
                ' parameter that already belongs to another command, so callers should pass new
                ' SqlParameter objects on each call.
                scCommand.Parameters.AddRange(aspParams)

                ' The adapter uses scCommand as its SelectCommand, so the built SQL and the
                ' parameters run together.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill dataset.
                    Dim dtiTask As New clsDbiTask.clsDtiTask
                    ' Runs the query and adds one row per result row to the new object. A query
                    ' with no matches returns it empty, not Nothing.
                    sdaDataAdapter.Fill(dtiTask)

                    ' Return filled dataset.
                    Return dtiTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Every other failure ends here with table context added. The ThreadAbortException
            ' clause above must stay before this one, or that exception would be wrapped too.
            Throw New ApplicationException("clsDbiTask.GetDataTable: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Returns strongly typed DataTable.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableLike( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDbiTask.clsDtiTask
        ' Same flow as GetDataTableSort, but string-valued parameters are compared with LIKE and
        ' no ORDER BY is added.
        Try
            ' Predicates collected here are ANDed, so mixing LIKE and "=" items narrows the result
            ' further.
            Dim lstWhere As New List(Of String)

            ' Note: This example method does not support ordered results as there are
            ' no primary keys. One or more columns need to be specified to order by
            ' in order to use this method.

            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    ' This validation error is also rewrapped by the general catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' The operator is chosen from the runtime type of Value, not from the parameter's
                ' SqlDbType. A Nothing value is not a String, so it takes the "=" branch.
                If TypeOf (spParam.Value) Is System.String Then
                    ' Any wildcards must be in the value itself. For example, Value "%pump%" on
                    ' "@TaskDescription" matches descriptions containing "pump", while a value
                    ' with no % or _ matches much like equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as Guid, Integer or Boolean are compared exactly.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' No ORDER BY follows, so row order is whatever the server returns.
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' Parameters must be added after the SQL text is built, and their names must match
                ' the placeholders written into it.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill dataset.
                    Dim dtiTask As New clsDbiTask.clsDtiTask
                    ' The filled object is returned; the adapter and command are disposed on the
                    ' way out of the Using blocks.
                    sdaDataAdapter.Fill(dtiTask)

                    ' Return filled dataset.
                    Return dtiTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' The wrapped exception keeps the original as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiTask.GetDataTable: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Returns strongly typed DataTable.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableLikeSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDbiTask.clsDtiTask
        ' Combines the LIKE rule of GetDataTableLike with the ORDER BY of GetDataTableSort, so
        ' strOrderBy must be non-blank even when no filter is given.
        Try
            Dim lstWhere As New List(Of String)

            ' Note: This example method does not support ordered results as there are
            ' no primary keys. One or more columns need to be specified to order by
            ' in order to use this method.

            Dim strSql As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' The same type test decides LIKE versus "=". Each parameter is checked on its
                ' own, so one call can mix both operators.
                If TypeOf (spParam.Value) Is System.String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' Placed after the WHERE text. For example, strOrderBy "taskdate desc" adds " ORDER BY
            ' [TaskDate] DESC".
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)


            ' The caller owns the connection, as in the other methods.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill dataset.
                    Dim dtiTask As New clsDbiTask.clsDtiTask
                    ' Rows arrive in the order given by BuildOrderBy's output.
                    sdaDataAdapter.Fill(dtiTask)

                    ' Return filled dataset.
                    Return dtiTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' BuildOrderBy's ArgumentException also surfaces here, wrapped.
            Throw New ApplicationException("clsDbiTask.GetDataTable: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
#End Region 'DataTable Methods

#Region "DataSet Methods"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DataSet return method
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
                ByVal scConnection As SqlClient.SqlConnection) _
                As clsDsiTask
        ' Returns the whole table with no filter and no ordering.
        Try

            ' The column list matches BuildOrderBy's list, so any column returned here can also be
            ' used to sort in the Sort methods.
            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Setup commands.
            Using sCommand As New SqlClient.SqlCommand( _
                        strSelect, scConnection)

                ' Fill opens and closes the caller's connection only if it was closed on entry.
                Using sAdapter As New SqlClient.SqlDataAdapter(sCommand)
                    ' Fill and return dataset.
                    Dim dsiTask As New clsDsiTask
                    ' Rows go into the DataSet table named "iTask", which the adapter creates if
                    ' the typed DataSet has no table of that name.
                    sAdapter.Fill(dsiTask, "iTask")
                    ' Returned even when the table is empty.
                    Return dsiTask
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Failures, including connection errors raised during Fill, are wrapped with the table
            ' name.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DataSet return method
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection) _
                As clsDsiTask
        ' Whole-table read with sorting only. A blank strOrderBy makes BuildOrderBy throw, and the
        ' caller gets that error wrapped.
        Try

            ' ORDER BY is concatenated into the constant SELECT. Only column names from
            ' BuildOrderBy's fixed list, plus ASC or DESC, can reach the SQL text here.
            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] ORDER BY " & BuildOrderBy(strOrderBy)

            ' Setup commands.
            Using sCommand As New SqlClient.SqlCommand( _
                        strSelect, scConnection)

                Using sAdapter As New SqlClient.SqlDataAdapter(sCommand)
                    ' Fill and return dataset.
                    Dim dsiTask As New clsDsiTask
                    ' The rows keep the server's sorted order as they are added to the "iTask"
                    ' table.
                    sAdapter.Fill(dsiTask, "iTask")
                    Return dsiTask
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Same wrapping as the unsorted overload.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GetDataSet returns strongly typed DataSet.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDsiTask
        ' Equality-only filter. Called with just a connection, VB picks the overload without a
        ' ParamArray, which produces the same query.
        Try
            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' "@TaskStatusID" becomes "[TaskStatusID] = @TaskStatusID". String values are
                ' matched exactly here, unlike in GetDataSetLike.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' With no parameters the query returns every row.
            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The same parameter instances referenced in the WHERE text are attached, so their
                ' names must be unique within one call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return dataset.
                    Dim dtsTask As New clsDsiTask
                    ' Fills the "iTask" table of the new typed DataSet.
                    sdaDataAdapter.Fill(dtsTask, "iTask")
                    Return dtsTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Validation errors from the loop above also arrive here.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GetDataSet returns strongly typed DataSet.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDsiTask
        ' Equality filter plus required ordering. The WHERE text is built before ORDER BY is
        ' appended.
        Try
            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If
                ' Every parameter yields an "=" predicate whatever its value type.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' For example, "JobID, TaskOrder ASC" becomes " ORDER BY [JobID], [TaskOrder] ASC".
            strSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)


            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return dataset.
                    Dim dtsTask As New clsDsiTask
                    ' The sorted rows land in the "iTask" table.
                    sdaDataAdapter.Fill(dtsTask, "iTask")
                    Return dtsTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' ArgumentException from BuildOrderBy is wrapped like any other failure.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GetDataSet returns strongly typed DataSet.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetLike( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDsiTask
        ' DataSet counterpart of GetDataTableLike, with LIKE for string values and no ordering.
        Try
            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' The runtime type of the value decides the operator, as in the DataTable
                ' variants.
                If TypeOf (spParam.Value) Is System.String Then
                    ' The caller's value carries the pattern. "Pump%" matches values that start
                    ' with "Pump".
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then
                ' Predicates are ANDed in the order the parameters were passed.
                strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If


            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return dataset.
                    Dim dtsTask As New clsDsiTask
                    ' The filled DataSet is returned with its "iTask" table holding the matches.
                    sdaDataAdapter.Fill(dtsTask, "iTask")
                    Return dtsTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Both validation and server errors are wrapped here.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GetDataSet returns strongly typed DataSet.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetLikeSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                As clsDsiTask
        ' DataSet counterpart of GetDataTableLikeSort; strOrderBy is required even when the
        ' ParamArray is empty.
        Try
            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' Add parameters if required. ---------------------------------------
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Validate parameter name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' Strings use LIKE, and everything else, including Nothing, uses "=".
                If TypeOf (spParam.Value) Is System.String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY follows WHERE. An unknown column name aborts the call before any command is
            ' created.
            strSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)


            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return dataset.
                    Dim dtsTask As New clsDsiTask
                    ' The rows are stored sorted in the "iTask" table.
                    sdaDataAdapter.Fill(dtsTask, "iTask")
                    Return dtsTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Wraps the failure with the table name.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
#End Region 'DataSet Methods

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DataTable return method
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTable( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal guidiTaskID As System.Guid) _
                As clsDbiTask.clsDtiTask
        ' Reads by a single iTaskID. A Guid argument selects this overload rather than the
        ' ParamArray ones.
        Try

            ' Note: This select statement will only return a row if the provided
            ' parameters match a row in the table. This example may need to be
            ' modified to return different/more rows depending on your requirements.

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"

            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' AddWithValue infers the SQL type from the Guid, so it binds as a
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return DataTable.
                    Dim dtiTask As New clsDbiTask.clsDtiTask
                    ' The table comes back empty when no row has that iTaskID.
                    sdaDataAdapter.Fill(dtiTask)
                    ' Returned even when empty, so callers test the row count rather than Nothing.
                    Return dtiTask
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Wraps the failure with the table name.
            Throw New ApplicationException("clsDbiTask.GetDataTable: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DataTable return method
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal guidiTaskID As System.Guid) _
                As clsDbiTask.clsDtiTask
        ' Same lookup by iTaskID with an ORDER BY applied to whatever rows match. strOrderBy is
        ' still validated and must not be blank.
        Try

            ' Note: This select statement will only return a row if the provided
            ' parameters match a row in the table. This example may need to be
            ' modified to return different/more rows depending on your requirements.

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID ORDER BY " & BuildOrderBy(strOrderBy)

            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The placeholder @iTaskID in the SQL above must match this name exactly.
                scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return DataTable.
                    Dim dtiTask As New clsDbiTask.clsDtiTask
                    ' Fills the object in the requested order.
                    sdaDataAdapter.Fill(dtiTask)
                    Return dtiTask
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' BuildOrderBy's errors are raised before the command exists and are wrapped here.
            Throw New ApplicationException("clsDbiTask.GetDataTable: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GetDataSet returns strongly typed DataSet.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal guidiTaskID As System.Guid) _
                As clsDsiTask
        ' DataSet form of the iTaskID lookup. Passing a Guid selects this overload over the
        ' ParamArray GetDataSet.
        Try

            ' Note: This select statement will only return a row if the provided
            ' parameters match a row in the table. This example may need to be
            ' modified to return different/more rows depending on your requirements.

            Dim strSelect As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"


            ' Setup commands.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Binds the Guid as the only parameter, so no name validation is needed.
                scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill and return dataset.
                    Dim dsiTask As New clsDsiTask
                    ' The matches go into the "iTask" table, which stays empty if the ID is not
                    ' found.
                    sdaDataAdapter.Fill(dsiTask, "iTask")
                    Return dsiTask
                End Using

            End Using


        Catch exThreadAbort As Threading.ThreadAbortException

            ' No need to handle this one.

            Throw

        Catch ex As Exception

            ' Wraps the failure with the table name.
            Throw New ApplicationException("clsDbiTask.GetDataSet: " & _
                "Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Builds the ORDER BY list from known iTask columns with optional
    ' ASC/DESC direction.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' This list is the only source of names that can be written into ORDER BY. It mirrors the
        ' SELECT lists, so a new column must be added here before it can be sorted on.
        Dim astrColumns() As String = {"iTaskID", "TaskNumber", "TaskDate", "JobID", "TaskDescription", "TaskPriorityID", "TaskOrder", "TaskDuration", "TaskStatusID", "TaskStartDate", "TaskCompleteDate", "TaskAssignToID", "TaskPercentageComplete", "TaskComment", "TaskIsInvoiced", "TaskDurationHours", "TaskDurationMins", "TaskIsFabrication", "TaskIsEmailNotification", "TaskNote", "TaskFixCost"}
        ' Nothing, empty and whitespace-only input are all rejected, so every Sort method needs at
        ' least one column.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim().Length = 0 Then
            Throw New ArgumentException("Order by column is required.")
        End If

        ' Holds the normalized items in the caller's order, because ORDER BY precedence follows
        ' that order.
        Dim lstItems As New List(Of String)
        ' Each comma-separated item is handled on its own. A trailing comma produces an empty
        ' item, which the length check below rejects.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Splits on spaces and tabs and drops empty pieces, so "TaskDate    DESC" gives
            ' exactly two parts.
            Dim astrParts() As String = strItem.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts (an empty item) or three or more (such as "TaskDate DESC NULLS") are
            ' refused.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid order by item: " & strItem)
            End If

            ' The first part is the column, optionally wrapped in square brackets.
            Dim strColumn As String = astrParts(0)
            ' The length must be greater than 2, so "[]" is not stripped and later fails as an
            ' unknown column. "[JobID]" becomes "JobID".
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' Stays Nothing until a known column matches.
            Dim strMatch As String = Nothing
            For Each strKnown As String In astrColumns
                ' Matching ignores case, and the list's own spelling is kept. For example,
                ' "taskdate" is emitted as "[TaskDate]".
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next strKnown
            ' Any name outside the list stops the whole build, even if earlier items were valid.
            If strMatch Is Nothing Then
                Throw New ArgumentException("Unknown order by column: " & strColumn)
            End If

            ' An empty direction leaves the server's default ascending order.
            Dim strDirection As String = ""
            ' Only ASC or DESC, in any letter case, are accepted as the second part.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    ' Any other word in the direction position is refused.
                    Throw New ArgumentException("Invalid order by direction: " & astrParts(1))
                End If
            End If

            ' The bracketed name is rebuilt from the list entry, so the caller's own brackets and
            ' spacing never reach the SQL text.
            lstItems.Add("[" & strMatch & "]" & strDirection)
        Next strItem

        ' For example, "taskdate desc, [JobID]" returns "[TaskDate] DESC, [JobID]".
        Return Join(lstItems.ToArray, ", ")
    End Function

#End Region 'Read Methods


End Class
#End Region 'clsDbiTask Class
