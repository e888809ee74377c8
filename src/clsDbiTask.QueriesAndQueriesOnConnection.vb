' Reads records of the SQL Server table 'iTask' into typed containers: a dataset (clsDsiTask), a
' single row (clsDriTask) or a whole table (clsDtiTask), and every query selects the same 21
' columns. The dataset and record methods build their own connection from gConnectionString and
' dispose of it before returning. The row and table methods instead run on a connection the caller
' supplies, and none of the methods here keep state between calls. Filter overloads turn each
' SqlParameter name into a column test in the WHERE clause, and the sort overloads check an ORDER
' BY string against a pattern before appending it. Failures other than ThreadAbortException reach
' the caller as an ApplicationException, with the original exception as its inner exception.
Partial Friend NotInheritable Class clsDbiTask

#Region "Methods For Table: 'iTask'"
#Region "Get Dataset Methods"
    ''' <summary>
	''' Returns a strongly-typed DataSet containing the record in table 'iTask' with the given ID.
	''' </summary>
	''' <returns>The matching data in table 'iTask' within a strongly-typed dataset.</returns>
	''' <remarks>Generated Code</remarks>
	Friend Shared Function GetDataSet(ByVal guidiTaskID As Guid) As clsDsiTask

		Dim strSQL As String

        ' The ID reaches the server only as the @iTaskID parameter value, never as part of the
        ' text. The 21-column list is repeated word for word in every method of this file, so any
        ' change to the table's columns has to be made in each copy.
        strSQL = _
        "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"

		Try

			' Each Using disposes of its object when the block is left, including through the
			' Return below or through an exception, so the connection is closed on every path.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()

				Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the SQL type from the Guid, which gives a
                    ' uniqueidentifier parameter that matches the placeholder in strSQL.
                    cmdToExecute.Parameters.AddWithValue("@iTaskID", (guidiTaskID))
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
						Dim dsData As New clsDsiTask()
						' Rows go into the dataset table named 'iTask'. When no row has this ID,
						' that table is left empty and the dataset is still returned, never
						' Nothing.
						daAdapter.Fill(dsData, "iTask")
						' A DataSet keeps no link to the connection, so it stays usable after the
						' Using blocks dispose of the adapter, command and connection on the way
						' out.
						Return dsData
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Rethrown as it is so that a thread abort is not turned into an ApplicationException.
			' This catch must stay before the general one, which would otherwise take it.
			Throw

		Catch ex As Exception
            ' Any other failure, from opening the connection to filling the dataset, is wrapped
            ' with the method name and table name. The original exception is kept as
            ' InnerException.
            Throw New System.ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)

		End Try

	End Function


	''' <summary>
	''' Performs the same lookup by ID as GetDataSet, with the caller's sort expression appended as
	''' an ORDER BY clause once it passes the pattern check below.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidiTaskID As Guid) As clsDsiTask

		Dim strSQL As String

		Try
            ' only column names with an optional sort direction are accepted in the ORDER BY clause
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' Worked cases for the pattern: 'TaskDate DESC, [TaskOrder]' passes as two names,
                ' the first with a direction. An empty string fails because at least one name
                ' character is required. Text containing a semicolon, quote or parenthesis fails,
                ' and so does a word other than ASC or DESC after a name. The ArgumentException
                ' raised here is caught by the general handler below, so it reaches the caller
                ' wrapped in an ApplicationException.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

		    ' The checked expression is joined to the query text directly, because ORDER BY column
		    ' names cannot be supplied as parameters. Names are not checked against the table, so
		    ' an unknown column fails on the server.
		    strSQL = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID" _
                & " ORDER BY " & strOrderBy

			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()

				Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdToExecute.Parameters.AddWithValue("@iTaskID", (guidiTaskID))
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
						Dim dsData As New clsDsiTask()
						daAdapter.Fill(dsData, "iTask")
						Return dsData
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)

		End Try

	End Function

#End Region
#Region "Get Record Methods"
    ''' <summary>
    ''' Gets a strongly-typed dataset containing the record with the given ID.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidiTaskID As Guid) As clsDsiTask

        ' Runs the same query as GetDataSet and fills the same kind of dataset, so the two give
        ' identical results for the same ID.
        Dim strSQL As String

        strSQL = _
        "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"

        Try

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdToExecute.Parameters.AddWithValue("@iTaskID", (guidiTaskID))
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                        Dim dsData As New clsDsiTask()
                        daAdapter.Fill(dsData, "iTask")
                        Return dsData
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Gets a strongly-typed dataset containing the records that exactly match the filter parameters.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiTask
        ' Called with no arguments, the ParamArray is an empty array, so no WHERE clause is added
        ' and every row of the table is returned.
        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' add filter parameters and assemble SQL WHERE clause
            Dim alFilterList As New List(Of String)
            ' Each parameter name doubles as a column name, so the names must match columns of
            ' 'iTask'. A name that matches no column fails on the server as an invalid column.
            For Each scpParam As SqlClient.SqlParameter In aspParams
                ' The name serves both as the placeholder and, without its '@', as the column, so
                ' a missing prefix is rejected before any SQL is built. Like every exception here,
                ' it is wrapped by the general handler.
                If Not scpParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scpParam.ParameterName)
                End If
                ' For a parameter named '@JobID' this adds "[JobID] = @JobID". Trim removes '@'
                ' from both ends of the name.
                alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] = " & scpParam.ParameterName)
            Next scpParam

            If alFilterList.Count > 0 Then
                ' Tests are combined with AND, so parameters @JobID and @TaskStatusID give "WHERE
                ' [JobID] = @JobID AND [TaskStatusID] = @TaskStatusID", and a row must meet both.
                ' A parameter whose value is DBNull matches no rows, because '= NULL' is not true
                ' under the default ANSI_NULLS setting.
                strSQL &= " WHERE " & Join(alFilterList.ToArray, " AND ")
            End If

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's own SqlParameter objects are added here, and a SqlParameter can
                    ' belong to only one parameter collection at a time. Each call therefore needs
                    ' freshly created parameters, not ones still held by another command.
                    cmdToExecute.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                        Dim dsData As New clsDsiTask()
                        daAdapter.Fill(dsData, "iTask")
                        Return dsData
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
    ''' <summary>
    ''' Gets a strongly-typed dataset containing the records with LIKE matches for strings.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiTask
        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' add filter parameters and assemble SQL WHERE clause
            Dim alFilterList As New List(Of String)
            For Each scpParam As SqlClient.SqlParameter In aspParams
                If Not scpParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scpParam.ParameterName)
                End If
                ' String values are compared with LIKE and no wildcards are added, so the caller
                ' must put them in the value. For example, '%Pump%' matches any text containing
                ' Pump, while 'Pump' alone matches only that text, apart from LIKE's own handling
                ' of _ and [ ] in the value.
                If TypeOf scpParam.Value Is String Then
                    alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] LIKE " & scpParam.ParameterName)
                Else
                    ' Non-string values such as numbers, Guids, dates or DBNull keep an exact
                    ' equality test.
                    alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] = " & scpParam.ParameterName)
                End If
            Next scpParam

            If alFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(alFilterList.ToArray, " AND ")
            End If

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdToExecute.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                        Dim dsData As New clsDsiTask()
                        daAdapter.Fill(dsData, "iTask")
                        Return dsData
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function
#End Region
#Region "Get Data Row Methods"
    ''' <summary>
    ''' Returns a strongly-typed datarow containing the first record in table 'iTask'.
    ''' </summary>
    ''' <returns>The first record in table 'iTask' as a strongly-typed datarow.</returns>
    ''' <remarks>Generated Code</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriTask

        ' Stays Nothing unless the query returns at least one row.
        Dim driTask As clsDriTask = Nothing

        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            ' No need to do anything, just use connection passed in
            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Fill opens scConnection itself if it is closed and closes it again afterwards,
                ' while an already open connection is left open. Callers may therefore pass
                ' either.
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtData As New clsDtiTask
                        ' Every row of the table is loaded although only the first is kept.
                        ' Without ORDER BY the server decides which row comes first, so repeated
                        ' calls need not return the same record.
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Rows(0) is typed as DataRow, so this assignment narrows it to
                            ' clsDriTask at run time. It succeeds only when the typed table
                            ' creates rows of that class, and the row keeps its link to dtData
                            ' through its Table property.
                            driTask = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

        ' Callers must test for Nothing, which means the query returned no rows.
        Return driTask
    End Function

    ''' <summary>
    ''' Gets a strongly-typed datarow containing a single record in the database that exactly matches the filter parameters.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriTask
        Dim driTask As clsDriTask = Nothing

        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' add filter parameters and assemble SQL WHERE clause
            Dim alFilterList As New List(Of String)
            For Each scpParam As SqlClient.SqlParameter In aspParams
                If Not scpParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scpParam.ParameterName)
                End If
                ' As in GetRecord, '@TaskStatusID' becomes "[TaskStatusID] = @TaskStatusID".
                ' Several rows may match, but only the first one the server returns is kept.
                alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] = " & scpParam.ParameterName)
            Next scpParam

            If alFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(alFilterList.ToArray, " AND ")
            End If

            ' No need to do anything, just use connection passed in
            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtData As New clsDtiTask
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            driTask = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

        Return driTask

    End Function

    ''' <summary>
    ''' Gets a strongly-typed datarow containing a single record in the database that contains the filter parameters.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriTask
        Dim driTask As clsDriTask = Nothing

        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' add filter parameters and assemble SQL WHERE clause
            Dim alFilterList As New List(Of String)
            For Each scpParam As SqlClient.SqlParameter In aspParams
                If Not scpParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scpParam.ParameterName)
                End If
                ' A string value switches that column to LIKE. With '@TaskDescription' set to
                ' 'Fit%' and '@JobID' set to a Guid, the clause is "[TaskDescription] LIKE
                ' @TaskDescription AND [JobID] = @JobID".
                If TypeOf scpParam.Value Is String Then
                    alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] LIKE " & scpParam.ParameterName)
                Else
                    alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] = " & scpParam.ParameterName)
                End If
            Next scpParam

            If alFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(alFilterList.ToArray, " AND ")
            End If

            ' No need to do anything, just use connection passed in
            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtData As New clsDtiTask
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Only the first of all rows matching the pattern is returned, so a
                            ' loose pattern can select any one of many matches.
                            driTask = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

        Return driTask

    End Function

    ''' <summary>
    ''' Returns a strongly-typed datarow containing a single record.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidiTaskID As Guid) As clsDriTask

        ' Stays Nothing when no row has this ID.
        Dim driTask As clsDriTask = Nothing
        Try
            Dim strSQL As String

            ' Uses the same ID query as GetDataSet, but runs it on the caller's connection and
            ' returns just the row rather than a dataset.
            strSQL = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"

            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddWithValue("@iTaskID", (guidiTaskID))
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtData As New clsDtiTask
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            driTask = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

        Return driTask
    End Function

#End Region
#Region "Get Data Table Methods"
    ''' <summary>
    ''' Returns a strongly-typed datatable containing all data in table 'iTask'.
    ''' </summary>
    ''' <returns>All data in table 'iTask' within a strongly-typed datatable.</returns>
    ''' <remarks>Generated Code</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiTask
        Try
            ' Loads every row of the table with no filter or order. On an empty table, the typed
            ' table comes back with no rows rather than as Nothing.
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
            ' No need to do anything, just use connection passed in
            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Not in a Using block, unlike the table in GetDataRow, because it is handed
                    ' to the caller, who then owns it.
                    Dim dtData As New clsDtiTask
                    daAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function


	''' <summary>
	''' Works like the unfiltered GetDataTable with an ORDER BY added. As in GetDataSetSort, the
	''' sort expression is the first argument, and the connection comes second.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiTask

		Try
            ' only column names with an optional sort direction are accepted in the ORDER BY clause
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' Raised inside the Try, so callers receive it wrapped in an ApplicationException.
                ' For example, 'TaskOrder ASC, TaskDate' is accepted, but 'TaskOrder ASC;' is not.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            ' Without a WHERE clause every row is returned, in the order given by the checked
            ' expression.
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]" _
                & " ORDER BY " & strOrderBy

			' No need to do anything, just use connection passed in
			Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)

				Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
					Dim dtData As New clsDtiTask
					daAdapter.Fill(dtData)
					Return dtData
				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

		End Try

	End Function
    ''' <summary>
    ''' Gets a strongly-typed datatable containing records that exactly match the filter parameters.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiTask
        Try
            Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

            ' add filter parameters and assemble SQL WHERE clause
            Dim alFilterList As New List(Of String)
            ' Builds the same equality filter as GetRecord, but all matching rows are kept, and an
            ' empty ParamArray yields the whole table.
            For Each scpParam As SqlClient.SqlParameter In aspParams
                If Not scpParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scpParam.ParameterName)
                End If
                alFilterList.Add("[" & scpParam.ParameterName.Trim("@"c) & "] = " & scpParam.ParameterName)
            Next scpParam

            If alFilterList.Count > 0 Then
                strSQL &= " WHERE " & Join(alFilterList.ToArray, " AND ")
            End If

            ' No need to do anything, just use connection passed in
            Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same rule applies as in GetRecord: the SqlParameter objects passed in join
                ' this command's collection, so they cannot already belong to another one.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    Dim dtData As New clsDtiTask
                    daAdapter.Fill(dtData)
                    ' Returned outside any Using for the table, so the caller owns the filled
                    ' clsDtiTask. When nothing matches, the result is an empty table, never
                    ' Nothing.
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

        End Try

    End Function

#End Region
#End Region

End Class
