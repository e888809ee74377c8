Option Explicit On
Option Strict On

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiPickingList
	'**********************************************************************
	'               Public Subroutine GetDataRowLike Overload
	'
	' This procedure overrides GetDataRowLike in clsDbiPickingList
	' The "Base" version will accept one or more user-specified
	' query parameters.  The query is constructed accordingly.
	'
	' Returns a data readonly record entity based on parameter query with LIKE and wildcards
	' NOTE: returns the first record it finds
	'**********************************************************************
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriPickingList

		' Only String values are tested with LIKE. A Value of Nothing or DBNull is not a String,
		' so it takes the "=" branch. A string holding no wildcard characters matches only the
		' whole value.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter
		Dim dtiPickingList As clsDtiPickingList

		Try
			' The result stays Nothing when no row matches, so callers must test for Nothing
			' before use.
			GetDataRowLike = Nothing

			' Build sql query string
			strSQL = "SELECT " & _
				"[PickingListID], " & _
				"[PickingSlipID], " & _
				"[PickingListQty], " & _
				"[PickingListNote], " & _
				"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					' The column name is the parameter name with the '@' removed, so "ItemID"
					' without the prefix is refused. This throw is inside the Try, so it reaches
					' the caller wrapped by the catch below.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Assume String should be searched as LIKE
				If TypeOf (sqlParameter.Value) Is String Then
					' Add LIKE parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] LIKE " & sqlParameter.ParameterName)
				Else
					' Add EQUAL parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] = " & sqlParameter.ParameterName)
				End If
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				' For @ItemID = 5 and @PickingListNote = "%box%" this gives " WHERE [ItemID] =
				' @ItemID AND [PickingListNote] LIKE @PickingListNote". With no parameters there
				' is no WHERE clause, and the whole table is read.
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If
			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				' The connection is opened before Fill, so Fill leaves it open. The Using block
				' closes it, also when Fill throws.
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				' A SqlParameter can sit in only one command's collection, and adding one already
				' held elsewhere throws. Callers must pass new parameter objects on each call.
				Using (sqlCmd)
					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						dtiPickingList = New clsDtiPickingList

						Using (dtiPickingList)
							' Get data
							sqlDataAdptr.Fill(dtiPickingList)

							' Populate data row if data is returned
							If dtiPickingList.Rows.Count > 0 Then
								' No ORDER BY is sent, and SQL Server fixes no row order without
								' one, so when several rows match, which row comes first is not
								' fixed. If the table's rows are not clsDriPickingList, the CType
								' throws, and the catch below wraps that error.
								GetDataRowLike = CType(dtiPickingList.Rows(0), clsDriPickingList)
							End If
						End Using
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			' Every failure, including the name check and a failed cast, reaches the caller as an
			' ApplicationException with the original error as InnerException. The catch above lets
			' ThreadAbortException pass through unwrapped.
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataRow Overload
	'
	' This procedure overrides GetDataRow in clsDbiPickingList
	' The "Base" version will use the provided parameters based on the
	' tables primary keys.  This overloaded version accepts the primary
	' keys.
	'
	' Returns a data readonly record entity based on its primary key
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal lngPickingListID As Long) As clsDriPickingList

		' The key travels as a parameter, so no text from it enters the SQL string.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter
		Dim dtiPickingList As clsDtiPickingList

		Try
			GetDataRow = Nothing

			' Build sql query string
			strSQL = "SELECT " & _
				"[PickingListID], " & _
				"[PickingSlipID], " & _
				"[PickingListQty], " & _
				"[PickingListNote], " & _
				"[ItemID] " & _
			"FROM [iPickingList] " & _
			"WHERE [PickingListID] = @PickingListID"

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			' The connection is opened before Fill, so the Using block, not Fill, closes it, also
			' on failure.
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				' AddWithValue takes its type from the Long argument, so @PickingListID is sent as
				' bigint.
				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						dtiPickingList = New clsDtiPickingList

						Using (dtiPickingList)
							' Get data
							sqlDataAdptr.Fill(dtiPickingList)

							' Populate data row if data is returned
							If dtiPickingList.Rows.Count > 0 Then
								' A key with no row returns Nothing rather than throwing.
								GetDataRow = CType(dtiPickingList.Rows(0), clsDriPickingList)
							End If
						End Using
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTable Overload
	'
	' This procedure overrides GetDataTable in clsDbiPickingList
	' The "Base" version will retrieve all data records in the
	' table.  No parameters are needed in this overloaded version.
	'
	' Returns a data readonly table entity based on all records of its table.
	'**********************************************************************
	Friend Shared Function GetDataTable() As clsDtiPickingList

		' With neither WHERE nor ORDER BY, all rows come back in no fixed order.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			' The connection is opened before Fill, so the Using block, not Fill, closes it, also
			' on failure.
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTable = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTable)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTableSort Overload
	'
	' This procedure overrides GetDataTableSort in clsDbiPickingList
	' The "Base" version will retrieve all data records in the
	' table.  No parameters are needed in this overloaded version.  A 
	' sort parameter is accepted
	'
	' Returns a data readonly table entity based on all records of 
	' its table, sorted appropriately.
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiPickingList

		' CheckOrderBy runs while the SQL string is built, before the connection opens. An invalid
		' sort therefore throws without any database call, wrapped by the catch below.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList] " & _
			"ORDER BY " & CheckOrderBy(strOrderBy)

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTableSort = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTableSort)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTable Overload
	'
	' This procedure overrides GetDataTable in clsDbiPickingList
	' The "Base" version calls this procedure with the correct parameters
	' for the primary key values which are generated from the table.
	' More parameters would be required if the primary key consists of
	' more than one field.
	'**********************************************************************
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiPickingList

		' Every parameter here becomes an equality test, strings included. A % or _ in a string
		' value is therefore matched as a literal character, not as a wildcard.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Add EQUAL parameter to WHERE clause
				arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
					& "] = " & sqlParameter.ParameterName)
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTable = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTable)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTableSort Overload
	'
	' This procedure overrides GetDataTableSort in clsDbiPickingList
	' The "Base" version calls this procedure with the correct parameters
	' for the primary key values which are generated from the table.
	' More parameters would be required if the primary key consists of
	' more than one field.
	'
	' An Order By parameter is also accepted.
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPickingList

		' WHERE must come before ORDER BY, so the sort is appended only after the conditions. With
		' no parameters, the whole table is sorted.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Add EQUAL parameter to WHERE clause
				arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
					& "] = " & sqlParameter.ParameterName)
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If

			' Add ORDER_BY clause string
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTableSort = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTableSort)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTableLike Overload
	'
	' This procedure overrides GetDataTableLike in clsDbiPickingList
	' The "Base" version will accept one or more user-specified
	' query parameters.  The query is constructed accordingly.
	'
	' Returns a data readonly table entity based on parameter query with LIKE and wildcards
	'**********************************************************************
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiPickingList

		' Strings are tested with LIKE and other values with "=", as in GetDataRowLike, but every
		' matching row is kept. No match yields an empty table, not Nothing.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Assume String should be searched as LIKE
				If TypeOf (sqlParameter.Value) Is String Then
					' Add LIKE parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] LIKE " & sqlParameter.ParameterName)
				Else
					' Add EQUAL parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] = " & sqlParameter.ParameterName)
				End If
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTableLike = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTableLike)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function



	'**********************************************************************
	'               Public Subroutine GetDataTableLikeSort Overload
	'
	' This procedure overrides GetDataTableLikeSort in clsDbiPickingList
	' The "Base" version will accept one or more user-specified
	' query parameters.  The query is constructed accordingly.
	'
	' Returns a data readonly table entity based on parameter query with LIKE and wildcards
	'**********************************************************************
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPickingList

		' The wildcard conditions and the validated sort are combined in that order. The sort text
		' is checked before anything is sent to the server.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Assume String should be searched as LIKE
				If TypeOf (sqlParameter.Value) Is String Then
					' Add LIKE parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] LIKE " & sqlParameter.ParameterName)
				Else
					' Add EQUAL parameter to WHERE clause
					arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
						& "] = " & sqlParameter.ParameterName)
				End If
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If

			' Add ORDER_BY clause string
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTableLikeSort = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTableLikeSort)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	'               Public Subroutine GetDataTable Overload
	'
	' This procedure overrides GetDataTable in clsDbiPickingList
	' The "Base" version calls this procedure with the correct parameters
	' for the primary key values which are generated from the table.
	' More parameters would be required if the primary key consists of
	' more than one field.
	'
	' Returns a data readonly table entity based on the child foreign
	' key parameters.
	'**********************************************************************
	Friend Shared Function GetDataTable(ByVal lngPickingListID As Long) As clsDtiPickingList

		' This is the same query as GetDataRow, but it returns the table itself. A key with no row
		' gives an empty table, not Nothing.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList] " & _
			"WHERE [PickingListID] = @PickingListID"

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTable = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTable)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try
	End Function


	'**********************************************************************
	'               Public Subroutine GetDataTable Overload
	'
	' This procedure overrides GetDataTable in clsDbiPickingList
	' The "Base" version calls this procedure with the correct parameters
	' for the primary key values which are generated from the table.
	' More parameters would be required if the primary key consists of
	' more than one field.
	'
	' Returns a data readonly table entity based on the child foreign
	' key parameters.
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPickingListID As Long) As clsDtiPickingList

		' The fixed key condition comes before the validated ORDER BY clause.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList] " & _
			"WHERE [PickingListID] = @PickingListID " & _
			"ORDER BY " & CheckOrderBy(strOrderBy)

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Initialize local variables
						GetDataTableSort = New clsDtiPickingList

						' Get data
						sqlDataAdptr.Fill(GetDataTableSort)
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try
	End Function


	'**********************************************************************
	'               Public Subroutine GetDataSet Overload
	'
	' This procedure overrides GetDataSet in clsDbiPickingList
	' The "Base" version calls this procedure with the correct 
	' parameters.  More parameters would be required if the query
	' uses joined tables (JOIN).
	'
	' Returns a data readonly set entity that may contain records
	' from other tables depending on the join SQL.
	'**********************************************************************
	Friend Shared Function GetDataSet() As clsDsiPickingList

		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						' Fill with the source name "iPickingList" puts the rows in the set's
						' table of that name. Any other name would fill a different table.
						GetDataSet = New clsDsiPickingList
						' Get data
						sqlDataAdptr.Fill(GetDataSet, "iPickingList")
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function


	'**********************************************************************
	'               Public Subroutine GetDataSet Overload
	'
	' This procedure overrides GetDataSet in clsDbiPickingList
	' The "Base" version calls this procedure with the correct 
	' parameters.  More parameters would be required if the query
	' uses joined tables (JOIN).
	'
	' Returns a data readonly set entity that may contain records
	' from other tables depending on the join SQL.
	'**********************************************************************
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiPickingList

		' The sort is validated before the connection opens, and the rows go to the set's
		' "iPickingList" table.
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList] " & _
			"ORDER BY " & CheckOrderBy(strOrderBy)

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						GetDataSetSort = New clsDsiPickingList
						' Get data
						sqlDataAdptr.Fill(GetDataSetSort, "iPickingList")
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function


	'**********************************************************************
	'               Public Subroutine GetDataSet Overload
	'
	' This procedure overrides GetDataSet in clsDbiPickingList
	' The "Base" version calls this procedure with the correct 
	' parameters.  More parameters would be required if the query
	' uses joined tables (JOIN).
	'
	' Returns a data readonly set entity that may contain records
	' from other tables depending on the join SQL and a parameter
	' query.
	'**********************************************************************
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList

		' Every parameter here is an equality test, as in GetDataTable. With no parameters, the
		' set receives the whole table.
		Dim arsQueryConditions As New Collections.Generic.List(Of String)
		Dim sqlParameter As SqlParameter
		Dim strSQL As String
		Dim sqlConn As SqlConnection
		Dim sqlCmd As SqlCommand
		Dim sqlDataAdptr As SqlDataAdapter

		Try
			' Build sql query string
			strSQL = "SELECT " & _
			"[PickingListID], " & _
			"[PickingSlipID], " & _
			"[PickingListQty], " & _
			"[PickingListNote], " & _
			"[ItemID] " & _
			"FROM [iPickingList]"

			' Initialize local variables
			For Each sqlParameter In aspParams
				' Verify parameter name
				If Not sqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
				End If
				' Add EQUAL parameter to WHERE clause
				arsQueryConditions.Add("[" & sqlParameter.ParameterName.Trim("@"c) _
					& "] = " & sqlParameter.ParameterName)
			Next

			' Add WHERE clause string if parameters are provided
			If arsQueryConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(arsQueryConditions.ToArray(), " AND ")
			End If

			' Initialize local variables
			sqlConn = New SqlConnection(gConnectionString)
			Using (sqlConn)
				sqlConn.Open()
				sqlCmd = New SqlCommand(strSQL, sqlConn)

				Using (sqlCmd)

					' Add requested parameters
					sqlCmd.Parameters.AddRange(aspParams)

					' Initialize local variables
					sqlDataAdptr = New SqlDataAdapter(sqlCmd)

					Using (sqlDataAdptr)
						GetDataSet = New clsDsiPickingList
						' Get data
						sqlDataAdptr.Fill(GetDataSet, "iPickingList")
					End Using
				End Using

				' Close connection/transaction
				sqlConn.Close()
			End Using

		Catch err As System.Threading.ThreadAbortException
			' Do not log simple ending of thread
			Throw

		Catch err As Exception
			Throw New ApplicationException( _
				"clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & err.Message, err)
		End Try

	End Function

	'**********************************************************************
	' Accepts only a list of this table's columns, each optionally
	' followed by ASC or DESC, as a sort clause.
	'**********************************************************************
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

		' Only these five column names may appear in a sort clause, because the clause is
		' concatenated into the SQL text and cannot be sent as a parameter.
		Dim astrColumns As String() = {"PickingListID", "PickingSlipID", "PickingListQty", "PickingListNote", "ItemID"}
		Dim strPart As String
		Dim astrWords As String()

		' Nothing is refused here because the Split below cannot run on it. The message then ends
		' after the colon.
		If strOrderBy Is Nothing Then
			Throw New ApplicationException("Invalid sort order: " & strOrderBy)
		End If

		' Commas separate terms. An empty string, or a trailing comma as in "ItemID,", produces an
		' empty term, which then fails the word count.
		For Each strPart In strOrderBy.Split(","c)
			' Only spaces separate words. A tab or newline between column and direction leaves one
			' word, and that word matches no column.
			astrWords = strPart.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
			' Each term must be one or two words. The column test ignores case and surrounding
			' brackets, so "itemid" and "[ItemID] desc" both pass.
			If astrWords.Length < 1 OrElse astrWords.Length > 2 _
				OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
			' The optional second word may only be ASC or DESC, in any case. A third word is
			' already refused by the count above.
			If astrWords.Length = 2 AndAlso _
				Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) _
				OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next

		' The text is returned unchanged, so the caller's own spelling, case and brackets appear
		' after ORDER BY. For example, "PickingSlipID, ItemID DESC" gives "ORDER BY PickingSlipID,
		' ItemID DESC".
		Return strOrderBy

	End Function

End Class
