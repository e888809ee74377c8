' Reads rows of the xMobileMenu table inside a caller's open connection and transaction, returning
' a single typed row, a typed table or a typed dataset. Every method runs the same eleven-column
' SELECT. Some add a WHERE clause, either built from caller-supplied SqlParameters or fixed on
' MobileMenuID, and some add an ORDER BY that CheckedOrderBy validates before it is appended.
' Filter columns come from parameter names: "@PrivilegeID" yields "[PrivilegeID] = @PrivilegeID",
' and the Like variants switch string values to LIKE. ThreadAbortException passes through with its
' own type, while any other failure, including validation errors thrown inside the Try, is
' rethrown as ApplicationException with the original as inner exception.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxMobileMenu

#Region "GetDataRowLike"
	''' <summary>
	''' Retrieve an instance of the clsDrxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxMobileMenu

		' Nothing stays the result when no row matches, so callers must test for Nothing rather
		' than expect an exception.
		GetDataRowLike = Nothing

		Try
			' Collects one condition per parameter; they are joined with AND below, so every extra
			' parameter narrows the result further.
			Dim lstParamStrings As New List(Of String)

			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery

			' Each parameter's name, minus its '@', is used as the column name, so a name that is
			' not a column of xMobileMenu only fails when SQL Server runs the query. Trim removes
			' '@' from both ends, so "@MobileMenuMove" becomes [MobileMenuMove].
			For Each spSqlParam As SqlParameter In aspParams
				' A name without the leading '@' would not match a placeholder in the SQL text.
				' This exception is raised inside the Try, so the caller receives it wrapped in an
				' ApplicationException by the general handler below.
				If Not spSqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
				End If
				' String values are compared with LIKE, so the caller controls matching through
				' wildcards in the value: "Rec%" matches anything starting with Rec, while a value
				' without wildcard characters must match the whole column text. Other value types,
				' such as Guid or Boolean, use =. A DBNull value also takes the = branch, and an =
				' comparison with NULL matches no row.
				If TypeOf spSqlParam.Value Is String Then
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] LIKE " & spSqlParam.ParameterName)
				Else
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
				End If
			Next

			' With no parameters no WHERE is added and the query reads the whole table, so this
			' method then returns the first row of an unfiltered read.
			If lstParamStrings.Count > 0 Then
				' Join puts AND only between conditions, so a single parameter gives "WHERE
				' [MobileMenuID] = @MobileMenuID" with no stray AND.
				strSqlQueryText &= " WHERE " & Join(lstParamStrings.ToArray, " AND ")
			End If

			' The command is bound to the caller's transaction, which SqlClient requires when the
			' connection has an open transaction. The adapter would open and close a closed
			' connection itself, but a transaction implies the connection is already open.
			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				' The same parameter objects supply values for the placeholders built above.
				' SqlClient rejects a SqlParameter already held by another command's collection,
				' so each call needs its own parameter instances.
				Call cmdCommand.Parameters.AddRange(aspParams)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					' A new typed table is filled on every call, so nothing is cached between
					' calls.
					Using dtbDataTable As New clsDtxMobileMenu
						Call adpAdapter.Fill(dtbDataTable)
						' Without ORDER BY, SQL Server returns matches in no guaranteed order, so
						' when several rows match, which one comes first is not fixed.
						If dtbDataTable.Rows.Count > 0 Then
							' The cast relies on the typed table creating its rows as
							' clsDrxMobileMenu.
							GetDataRowLike = DirectCast(dtbDataTable.Rows(0), clsDrxMobileMenu)
						End If
					End Using
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			' This handler is listed before the general one so the exception is not wrapped in an
			' ApplicationException and keeps its own type.
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			' Wrapping keeps the original exception as InnerException, so its stack trace and SQL
			' error details stay available beneath the added table name.
			Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataRow"
	''' <summary>
	''' Retrieve an instance of the clsDrxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal guidMobileMenuID As Guid) As clsDrxMobileMenu

		' Returns Nothing when no row has this ID.
		GetDataRow = Nothing

		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"
			Dim strSqlQueryText As String = strStandardSelectQuery

			Using cmdCommand As New SqlCommand(strSqlQueryText, scConnection, stTransaction)
				' AddWithValue infers the SQL type from the Guid and sends a uniqueidentifier
				' value for the @MobileMenuID placeholder in the fixed query text.
				Call cmdCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

				Using adpAdapter As New SqlDataAdapter(cmdCommand)
					Using dtbDataTable As New clsDtxMobileMenu
						Call adpAdapter.Fill(dtbDataTable)
						' If more than one row carries this ID, only the first one read is
						' returned.
						If dtbDataTable.Rows.Count > 0 Then
							GetDataRow = DirectCast(dtbDataTable.Rows(0), clsDrxMobileMenu)
						End If
					End Using
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataRow: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTable"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDtxMobileMenu

		' Unlike the row methods, this returns an empty table rather than Nothing when xMobileMenu
		' has no rows.
		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery
			Using cmdCommand As New SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Using adpAdapter As New SqlDataAdapter(cmdCommand)
					' The table is not in a Using block because it is handed to the caller, who
					' then owns and disposes it. The Using blocks still dispose the command and
					' adapter when Return leaves them.
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTableSort"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction) As clsDtxMobileMenu

		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			' The sort text is pasted into the SQL rather than passed as a parameter, so it is
			' checked first. An invalid expression throws ArgumentException, which the handler
			' below wraps in an ApplicationException.
			Dim strSqlQueryText As String = strStandardSelectQuery & " ORDER BY " & CheckedOrderBy(strOrderBy)
			Using cmdCommand As New SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Using adpAdapter As New SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTable paramaterized"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxMobileMenu

		Try
			' Unlike the Like variants, every parameter here, strings included, is compared with
			' =.
			Dim lstParamStrings As New List(Of String)

			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery

			For Each spSqlParam As SqlParameter In aspParams
				If Not spSqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
				End If
				' A parameter named "@PrivilegeID" produces "[PrivilegeID] = @PrivilegeID". Two
				' parameters give "WHERE [PrivilegeID] = @PrivilegeID AND [MobileMenuAdmin] =
				' @MobileMenuAdmin".
				lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
			Next

			' No parameters means no WHERE, so the whole table comes back, the same result as the
			' parameterless GetDataTable.
			If lstParamStrings.Count > 0 Then
				strSqlQueryText &= " WHERE " & Join(lstParamStrings.ToArray, " AND ")
			End If

			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddRange(aspParams)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTableSort parameterized"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxMobileMenu

		Try
			Dim lstParamStrings As New List(Of String)

			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery

			For Each spSqlParam As SqlParameter In aspParams
				If Not spSqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
				End If
				lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
			Next

			If lstParamStrings.Count > 0 Then
				strSqlQueryText &= " WHERE " & Join(lstParamStrings.ToArray, " AND ")
			End If

			' ORDER BY must follow WHERE in SQL, so the checked sort is appended only after the
			' filter.
			strSqlQueryText &= " ORDER BY " & CheckedOrderBy(strOrderBy)

			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddRange(aspParams)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTableLike parameterized"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxMobileMenu

		Try
			Dim lstParamStrings As New List(Of String)

			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery

			For Each spSqlParam As SqlParameter In aspParams
				If Not spSqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
				End If
				' Same LIKE or = choice as GetDataRowLike, but every matching row is kept instead
				' of just the first.
				If TypeOf spSqlParam.Value Is String Then
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] LIKE " & spSqlParam.ParameterName)
				Else
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
				End If
			Next

			If lstParamStrings.Count > 0 Then
				strSqlQueryText &= " WHERE " & Join(lstParamStrings.ToArray, " AND ")
			End If

			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddRange(aspParams)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTableLikeSort"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxMobileMenu

		Try
			Dim lstParamStrings As New List(Of String)

			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery

			For Each spSqlParam As SqlParameter In aspParams
				If Not spSqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParam.ParameterName)
				End If
				If TypeOf spSqlParam.Value Is String Then
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] LIKE " & spSqlParam.ParameterName)
				Else
					lstParamStrings.Add("[" & spSqlParam.ParameterName.Trim("@"c) & "] = " & spSqlParam.ParameterName)
				End If
			Next

			If lstParamStrings.Count > 0 Then
				strSqlQueryText &= " WHERE " & Join(lstParamStrings.ToArray, " AND ")
			End If

			' Sorting goes last, after any WHERE, so pattern filters can be combined with a
			' checked sort such as "MobileMenuID DESC".
			strSqlQueryText &= " ORDER BY " & CheckedOrderBy(strOrderBy)

			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddRange(aspParams)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTable"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	'''	Created
	''' </history>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal guidMobileMenuID As Guid) As clsDtxMobileMenu

		Try
			' The filter is fixed on MobileMenuID, so the result is a table holding the matching
			' rows, or an empty table when none match.
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"
			Dim strSqlQueryText As String = strStandardSelectQuery
			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataTableSort"
	''' <summary>
	''' Retrieve an instance of the clsDtxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction, _
	ByVal guidMobileMenuID As Guid) As clsDtxMobileMenu

		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"
			' With only an ID filter, the sort matters only when more than one row shares the ID.
			Dim strSqlQueryText As String = strStandardSelectQuery & " ORDER BY " & CheckedOrderBy(strOrderBy)
			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Call cmdCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)

				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dtbDataTable As New clsDtxMobileMenu
					Call adpAdapter.Fill(dtbDataTable)
					Return dtbDataTable
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataSet"
	''' <summary>
	''' Retrieve an instance of the clsDsxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction) As clsDsxMobileMenu

		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			Dim strSqlQueryText As String = strStandardSelectQuery
			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					' A new typed dataset is created on every call and handed to the caller.
					Dim dstDataSet As New clsDsxMobileMenu

					' The adapter fills the dataset's table named xMobileMenu, creating a table of
					' that name if the dataset has none; callers read the rows through that name.
					Call adpAdapter.Fill(dstDataSet, "xMobileMenu")
					Return dstDataSet
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

#Region "GetDataSetSort"
	''' <summary>
	''' Retrieve an instance of the clsDsxMobileMenu class.
	''' </summary>
	''' <param name="scConnection">
	''' An instance of SqlConnection.
	''' </param>
	''' <param name="stTransaction">
	''' An instance of SqlTransaction.
	''' </param>
	''' <history>
	''' </history>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
	ByVal stTransaction As SqlClient.SqlTransaction) As clsDsxMobileMenu

		Try
			Const strStandardSelectQuery As String = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
			' Same check as the other sort methods: an unlisted column or an unknown direction
			' stops the method before the query runs.
			Dim strSqlQueryText As String = strStandardSelectQuery & " ORDER BY " & CheckedOrderBy(strOrderBy)
			Using cmdCommand As New SqlClient.SqlCommand(strSqlQueryText, scConnection, stTransaction)
				Using adpAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
					Dim dstDataSet As New clsDsxMobileMenu

					Call adpAdapter.Fill(dstDataSet, "xMobileMenu")
					Return dstDataSet
				End Using

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw ' Ignore these, occur on Response.Redirect()

		Catch exError As Exception
			Throw New ApplicationException("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & exError.Message, exError)

		End Try

	End Function
#End Region

	''' <summary>
	''' Validates a comma-separated sort expression and returns it unchanged, so the text placed in
	''' the SQL is exactly what was checked. Each term must be a column from astrSortColumns,
	''' optionally in brackets, followed by an optional ASC or DESC in any case.
	''' </summary>
	Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
		' Nothing is refused outright. An empty or blank string passes this line but fails below,
		' because its only term has no parts.
		If strOrderBy Is Nothing Then Throw New ArgumentException("Sort expression is empty.")
		' Splitting on commas means a trailing comma, as in "PrivilegeID,", yields an empty term
		' that is rejected.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Spaces, tabs and line breaks all separate the column from its direction, and
			' repeated separators collapse: " [MobileMenuMove]   desc" gives the two parts
			' "[MobileMenuMove]" and "desc".
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' A term with no parts, or with more than two such as "PrivilegeID DESC X", rejects
			' the whole expression.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			Dim strColumn As String = astrParts(0)
			' Brackets are stripped only when both are present and something lies between them:
			' "[PrivilegeID]" becomes "PrivilegeID", while "[]" or "[PrivilegeID" is compared as
			' written.
			If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
			' The lookup ignores case, so "privilegeid" matches "PrivilegeID". The error reports
			' the term as the caller wrote it, brackets included.
			If Not Array.Exists(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase)) Then Throw New ArgumentException("Invalid sort column: " & astrParts(0))
			' Only ASC or DESC, in any case, may follow the column, so "DESC;" or "DOWN" is
			' rejected.
			If astrParts.Length = 2 AndAlso Not (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
		Next
		' The original string is returned, not a rebuilt one, so accepted spacing, brackets and
		' letter case reach the SQL as given.
		Return strOrderBy
	End Function

End Class
