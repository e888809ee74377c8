Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiSaleOrder

	''' <summary>
	''' Reads a single row into a strongly typed data row object
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</see> connecting to the database containing the target table.</param>
	''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
	''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
	''' <returns>A single populated <see cref="clsDriSaleOrder">clsDriSaleOrder</see> object containing the read buffer</returns>
    ''' <remarks>The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				, ByVal ParamArray aspParams() As SqlParameter _
				) As clsDriSaleOrder

		' Stays Nothing when no row matches, so callers must test for Nothing. When several rows
		' match only the first is kept, and with no ORDER BY, SQL Server does not define which row
		' that is.
		Dim drResult As clsDriSaleOrder = Nothing

		' With an empty parameter list no WHERE clause is added and the whole table is read. The
		' returned row is then whichever one the server sends first.
		Try

			' will accumulate formatted parameter details for a WHERE clause
			Dim ltWhereConditions As New List(Of String)

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					"SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

			' read any "where clause" parameters
			For Each oParam As SqlParameter In aspParams
				' check for valid leading character - all Param names should have them
				If Not oParam.ParameterName.StartsWith("@") Then
					' This throw is inside the Try, so the caller receives it wrapped in the
					' ApplicationException built below. The wrapper carries the prefix and this
					' message, and this exception becomes its InnerException.
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' The column name is the parameter name with every leading and trailing "@"
				' removed, so "@SaleOrderNo" yields "[SaleOrderNo] = @SaleOrderNo". The trimmed
				' name must be a column of iSaleOrder. Each parameter name may appear only once,
				' since SQL Server rejects a variable declared twice in one batch.
				ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
			Next

			' append the WHERE clause if we have conds to test
			If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' add the parameters and load the data
				cmdCommand.Parameters.AddRange(aspParams)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' Create the DataTable object to be filled
					Using dtTable As New clsDtiSaleOrder

						' populate the DataTable from the database
						daAdapter.Fill(dtTable)

						' read in the first row
						If dtTable.Rows.Count > 0 Then drResult = dtTable.Rows(0)

					End Using ' dtTable
				End Using ' daAdapter
			End Using ' cmdCommand

		Catch exTer As Threading.ThreadAbortException
			' This clause must stay ahead of the general Catch, because VB runs the first clause
			' that matches. It lets a thread abort pass up unwrapped instead of turning into an
			' ApplicationException.
			Throw
		Catch exErr As Exception
			' Any other failure reaches the caller as an ApplicationException whose InnerException
			' keeps the original exception and its stack trace. That covers an unknown column
			' name, a SQL syntax error or a connection problem.
			Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the data row loaded from the db
		Return drResult

	End Function


	''' <summary>
	''' Reads a single row into a strongly typed DiDriSaleOrderta row object using case-insensitive LIKE compares on string fields
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</see> connecting to the database containing the target table.</param>
	''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
	''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
    ''' <returns>A single populated <see cref="clsDriSaleOrder">clsDriSaleOrder</see> object containing the read buffer</returns>
    ''' <remarks>String comparisons in the WHERE clause use the LIKE operator, allowing wildcards. 
    ''' The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. 
    ''' Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				, ByVal ParamArray aspParams() As SqlParameter _
				) As clsDriSaleOrder

		' Same contract as GetDataRow: Nothing when no row matches, otherwise only the first row,
		' in no defined order. Only string parameters switch to LIKE.
		Dim drResult As clsDriSaleOrder = Nothing

		Try

			' will accumulate formatted parameter details for a WHERE clause
			Dim ltWhereConditions As New List(Of String)

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					"SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

			' read any "where clause" parameters
			For Each oParam As SqlParameter In aspParams
				' check for valid leading character - all Param names should have them
				If Not oParam.ParameterName.StartsWith("@") Then
					' Thrown inside the Try, so it reaches the caller wrapped in the
					' ApplicationException below.
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' Only a parameter whose Value is a .NET String gets LIKE. A Nothing or DBNull
				' value falls through to "=", which matches no row under the default ANSI_NULLS
				' setting. Numbers, dates and booleans are always compared exactly.
				If TypeOf oParam.Value Is String Then
					' The value is used as a LIKE pattern, so "%", "_" and "[" in it act as
					' wildcards. To match one literally the caller must wrap it in brackets, e.g.
					' "50[%]". Whether the match ignores case depends on the column's collation,
					' not on LIKE itself.
					ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
				Else
					ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
				End If
			Next

			' append the WHERE clause if we have conds to test
			If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' add the parameters and load the data
				cmdCommand.Parameters.AddRange(aspParams)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' Create the DataTable object to be filled
					Using dtTable As New clsDtiSaleOrder

						' populate the DataTable from the database
						daAdapter.Fill(dtTable)

						' read in the first row
						If dtTable.Rows.Count > 0 Then drResult = dtTable.Rows(0)

					End Using ' dtTable
				End Using ' daAdapter
			End Using ' cmdCommand

		Catch exTer As Threading.ThreadAbortException
			' Kept ahead of the general Catch so a thread abort is rethrown unwrapped.
			Throw
		Catch exErr As Exception
			' Wraps every other failure, with the original kept as InnerException.
			Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the data row loaded from the db
		Return drResult

	End Function

	''' <summary>
	''' Reads a single row into a strongly typed DiDriSaleOrderta row object using the table's primary key
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</see> connecting to the database containing the target table.</param>
	''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
	''' <param name="lngSaleOrderID">The primary key value of the target data row.</param>
	''' <returns>A single populated <see cref="clsDriSaleOrder">clsDriSaleOrder</see> object containing the read buffer</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				, ByVal lngSaleOrderID As Long _
				) As clsDriSaleOrder

		' Returns Nothing when no order has this SaleOrderID. The Long value is sent through
		' AddWithValue, which maps it to bigint.
		Dim drResult As clsDriSaleOrder = Nothing

		Try

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					  "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] WHERE [SaleOrderID] = @SaleOrderID"

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' add the parameters and load the data
				cmdCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' Create the DataTable object to be filled
					Using dtTable As New clsDtiSaleOrder

						' populate the DataTable from the database
						daAdapter.Fill(dtTable)

						' read in the first row
						If dtTable.Rows.Count > 0 Then drResult = dtTable.Rows(0)

					End Using ' dtTable
				End Using ' daAdapter
			End Using ' cmdCommand

		Catch exTer As Threading.ThreadAbortException
			' Kept ahead of the general Catch so a thread abort is rethrown unwrapped.
			Throw
		Catch exErr As Exception
			' The wrapper keeps the original failure as InnerException. A missing row is not a
			' failure and never reaches this clause.
			Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the data row loaded from the db
		Return drResult

	End Function

	''' <summary>
	''' Reads all rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
	''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				) As clsDtiSaleOrder

		' Has no initial value. Every path through the Try either assigns it or throws, so the
		' Return never sees it unset. When the table holds no rows an empty table comes back,
		' never Nothing.
		Dim dtResult As clsDtiSaleOrder

		' If a transaction is open on scConnection, stTransaction must be that transaction or
		' SqlCommand refuses to run; Nothing is accepted only when none is pending. Fill opens a
		' closed connection and closes it again afterwards, but leaves an already open one open.
		Try

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					 "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' create the DataTable object to be filled
					dtResult = New clsDtiSaleOrder

					' populate the DataTable from the database
					daAdapter.Fill(dtResult)

				End Using
			End Using

		Catch exTer As Threading.ThreadAbortException
			' Kept ahead of the general Catch so a thread abort is rethrown unwrapped.
			Throw
		Catch exErr As Exception
			Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the result datatable loaded from the db
		Return dtResult

	End Function

    ''' <summary>
    ''' Reads all rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object and orders by the specified ORDER BY string
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause to sort the returned data.</param>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                , ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                ) As clsDtiSaleOrder

        ' strOrderBy is appended verbatim as SQL text, not as a parameter, so it must be a valid
        ' ORDER BY list such as "[SaleOrderDate] DESC, [SaleOrderNo]". An empty or Nothing value
        ' leaves a bare ORDER BY, which fails as a syntax error and is wrapped below.
        Dim dtResult As clsDtiSaleOrder

        Try

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                     "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] ORDER BY " & strOrderBy

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataTable object to be filled
                    dtResult = New clsDtiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dtResult)

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dtResult

    End Function


	''' <summary>
	''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object. Uses specified SqlParameter objects in the WHERE clause to filter the returned data.
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
	''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
	''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks>The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. 
    ''' Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				, ByVal ParamArray aspParams() As SqlParameter _
				) As clsDtiSaleOrder

		' With no parameters this reads every row, the same as the two-argument GetDataTable. The
		' returned table may be empty but is never Nothing.
		Dim dtResult As clsDtiSaleOrder

		Try

			' will accumulate formatted parameter details for a WHERE clause
			Dim ltWhereConditions As New List(Of String)

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					"SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

			' read any "where clause" parameters
			For Each oParam As SqlParameter In aspParams
				' check for valid leading character - all Param names should have them
				If Not oParam.ParameterName.StartsWith("@") Then
					' Thrown inside the Try, so the caller receives it wrapped in the
					' ApplicationException below.
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If
				' Same naming rule as GetDataRow: the column is the parameter name with "@"
				' trimmed from both ends, and conditions are joined with AND.
				ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
			Next

			' append the WHERE clause if we have conds to test
			If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' add the parameters and load the data
				cmdCommand.Parameters.AddRange(aspParams)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' create the DataTable object to be filled
					dtResult = New clsDtiSaleOrder

					' populate the DataTable from the database
					daAdapter.Fill(dtResult)

				End Using
			End Using

		Catch exTer As Threading.ThreadAbortException
			Throw
		Catch exErr As Exception
			Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the result datatable loaded from the db
		Return dtResult

	End Function

    ''' <summary>
    ''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object and orders by incoming ORDER BY string. 
    ''' Uses specified SqlParameter objects in the WHERE clause to filter the returned data.
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks>The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. 
    ''' Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
            , ByVal scConnection As SqlConnection _
            , ByVal stTransaction As SqlTransaction _
            , ByVal ParamArray aspParams() As SqlParameter _
            ) As clsDtiSaleOrder

        ' With no parameters only the ORDER BY is added, so all rows come back sorted.
        Dim dtResult As clsDtiSaleOrder

        Try

            ' will accumulate formatted parameter details for a WHERE clause
            Dim ltWhereConditions As New List(Of String)

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                    "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            ' read any "where clause" parameters
            For Each oParam As SqlParameter In aspParams
                ' check for valid leading character - all Param names should have them
                If Not oParam.ParameterName.StartsWith("@") Then
                    ' Thrown inside the Try, so it is wrapped like any other failure.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                End If
                ' Builds the same equality conditions as GetDataTable. The ORDER BY text is
                ' appended only after the WHERE clause, because SQL requires that order.
                ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
            Next

            ' append the WHERE clause if we have conds to test
            If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

            ' append the ORDER BY string
            strSQL &= " ORDER BY " & strOrderBy

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' add the parameters and load the data
                cmdCommand.Parameters.AddRange(aspParams)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataTable object to be filled
                    dtResult = New clsDtiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dtResult)

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dtResult

    End Function

    ''' <summary>
    ''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object. Uses specified SqlParameter objects in the WHERE clause to filter the returned data.
    ''' String comparisons use the case-insensitive LIKE operator. Wildcards are allowed.
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks>String comparisons in the WHERE clause use the LIKE operator, allowing wildcards. 
    ''' The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. 
    ''' Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                , ByVal ParamArray aspParams() As SqlParameter _
                ) As clsDtiSaleOrder

        ' With no parameters every row is returned. Only parameters holding String values are
        ' matched with LIKE; all others use "=".
        Dim dtResult As clsDtiSaleOrder

        Try

            ' will accumulate formatted parameter details for a WHERE clause
            Dim ltWhereConditions As New List(Of String)

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                    "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            ' read any "where clause" parameters
            For Each oParam As SqlParameter In aspParams
                ' check for valid leading character - all Param names should have them
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                End If
                ' A Nothing or DBNull value is not a String, so it gets "=" and matches no row
                ' under the default ANSI_NULLS setting.
                If TypeOf oParam.Value Is String Then
                    ' Wildcard characters in the value are honoured; brackets are needed to match
                    ' them literally.
                    ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next

            ' append the WHERE clause if we have conds to test
            If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' add the parameters and load the data
                cmdCommand.Parameters.AddRange(aspParams)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataTable object to be filled
                    dtResult = New clsDtiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dtResult)

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dtResult

    End Function

    ''' <summary>
    ''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object. Uses specified SqlParameter objects in the WHERE clause to filter the returned data.
    ''' String comparisons use the case-insensitive LIKE operator. Wildcards are allowed.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause to sort the returned data.</param>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <param name="aspParams">An array of parameters to be used in constructing the WHERE clause to select the target row(s)</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks>String comparisons in the WHERE clause use the LIKE operator, allowing wildcards. 
    ''' The WHERE clause parameter objects must have a parameter name that clearly identifies the field to be matched in the WHERE clause. 
    ''' Leading '@' is required. DO NOT USE '@param_' in the name. Multiple WHERE conditions will be AND'd together in the read statement.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String _
                , ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                , ByVal ParamArray aspParams() As SqlParameter _
                ) As clsDtiSaleOrder

        ' Combines the LIKE rules of GetDataTableLike with the verbatim ORDER BY of
        ' GetDataTableSort. The WHERE clause must come before the ORDER BY.
        Dim dtResult As clsDtiSaleOrder

        Try

            ' will accumulate formatted parameter details for a WHERE clause
            Dim ltWhereConditions As New List(Of String)

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                    "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            ' read any "where clause" parameters
            For Each oParam As SqlParameter In aspParams
                ' check for valid leading character - all Param names should have them
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                End If
                ' Only String values get LIKE; every other type is compared with "=".
                If TypeOf oParam.Value Is String Then
                    ' The value is a LIKE pattern, so "%", "_" and "[" act as wildcards unless
                    ' bracketed.
                    ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    ltWhereConditions.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next

            ' append the WHERE clause if we have conds to test
            If ltWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(ltWhereConditions.ToArray, " AND ")

            ' append the ORDER BY string
            strSQL &= " ORDER BY " & strOrderBy

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' add the parameters and load the data
                cmdCommand.Parameters.AddRange(aspParams)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataTable object to be filled
                    dtResult = New clsDtiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dtResult)

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dtResult

    End Function


    ''' <summary>
    ''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object using the table's primary key
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <param name="lngSaleOrderID">The value of the primary key used to identify the target row.</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
				, ByVal stTransaction As SqlTransaction _
				, ByVal lngSaleOrderID As Long _
				) As clsDtiSaleOrder

		' The result holds zero rows when no order has this SaleOrderID. The table itself is
		' returned, never Nothing.
		Dim dtResult As clsDtiSaleOrder

		Try

			' assemble the SQL SELECT statement
			Dim strSQL As String = _
					  "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] WHERE [SaleOrderID] = @SaleOrderID"

			' create a command object of the appropriate type
			Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' add the parameters and load the data
				cmdCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

				' now the data adapter
				Using daAdapter As New SqlDataAdapter(cmdCommand)

					' create the DataTable object to be filled
					dtResult = New clsDtiSaleOrder

					' populate the DataTable from the database
					daAdapter.Fill(dtResult)

				End Using
			End Using

		Catch exTer As Threading.ThreadAbortException
			Throw
		Catch exErr As Exception
			Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
		End Try

		' return the result datatable loaded from the db
		Return dtResult

	End Function

    ''' <summary>
    ''' Reads rows into a strongly typed <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> table object using the table's primary key
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause to sort the returned data.</param>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <param name="lngSaleOrderID">The value of the primary key used to identify the target row.</param>
    ''' <returns>A populated <see cref="clsDtiSaleOrder">clsDtiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                , ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                , ByVal lngSaleOrderID As Long _
                ) As clsDtiSaleOrder

        ' The key filter comes before ORDER BY, as SQL requires. strOrderBy is appended verbatim,
        ' as in the other sort methods, and an empty value fails as a syntax error.
        Dim dtResult As clsDtiSaleOrder

        Try

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                      "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] WHERE [SaleOrderID] = @SaleOrderID ORDER BY " & strOrderBy

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' add the parameters and load the data
                cmdCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataTable object to be filled
                    dtResult = New clsDtiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dtResult)

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dtResult

    End Function

    ''' <summary>
    ''' Reads all rows into a strongly typed <see cref="clsDsiSaleOrder">clsDsiSaleOrder</see> table object
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <returns>A populated <see cref="clsDsiSaleOrder">clsDsiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                ) As clsDsiSaleOrder

        ' Fill writes the rows into the data set's table named "iSaleOrder" and adds a new table
        ' of that name if the data set has none. Changing this name changes which table receives
        ' the rows.
        Dim dsResult As clsDsiSaleOrder

        Try

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                     "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataSet object to be filled
                    dsResult = New clsDsiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dsResult, "iSaleOrder")

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is rethrown unwrapped.
            Throw
        Catch exErr As Exception
            ' Wraps every other failure, with the original kept as InnerException.
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dsResult

    End Function

    ''' <summary>
    ''' Reads all rows into a strongly typed <see cref="clsDsiSaleOrder">clsDsiSaleOrder</see> table object and orders by the specified ORDER BY string
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the ORDER BY clause to sort the returned data.</param>
    ''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</See> connecting to the database containing the target table.</param>
    ''' <param name="stTransaction">A <see cref="SqlTransaction">SqlTransaction</see> to be used in executing database commands.</param>
    ''' <returns>A populated <see cref="clsDsiSaleOrder">clsDsiSaleOrder</see> object containing rows of type <see cref="clsDriSaleOrder">clsDriSaleOrder</see> rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String _
                , ByVal scConnection As SqlConnection _
                , ByVal stTransaction As SqlTransaction _
                ) As clsDsiSaleOrder

        ' strOrderBy is appended verbatim, so it must be a valid ORDER BY list. The rows go into
        ' the data set table named "iSaleOrder".
        Dim dsResult As clsDsiSaleOrder

        Try

            ' assemble the SQL SELECT statement
            Dim strSQL As String = _
                     "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] ORDER BY " & strOrderBy

            ' create a command object of the appropriate type
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' now the data adapter
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' create the DataSet object to be filled
                    dsResult = New clsDsiSaleOrder

                    ' populate the DataTable from the database
                    daAdapter.Fill(dsResult, "iSaleOrder")

                End Using
            End Using

        Catch exTer As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: Error retrieving data from table ""iSaleOrder"": " & exErr.Message, exErr)
        End Try

        ' return the result datatable loaded from the db
        Return dsResult

    End Function


End Class
