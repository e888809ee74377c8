Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxFormMenu
#Region "SELECT"
	''' <summary>
	''' Gets the first <see cref="clsDrxFormMenu"/> in the table.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data row.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrxFormMenu
		Dim drxR As clsDrxFormMenu = Nothing
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					Using dtbTable As clsDtxFormMenu = New clsDtxFormMenu()
						' Fill opens a closed connection and closes it again afterwards, but it
						' leaves an already open connection open. Connection state stays with the
						' caller.
						sdaAdapter.Fill(dtbTable)
						' The query has no ORDER BY, so which row counts as first is up to SQL
						' Server. An empty table gives Nothing.
						If dtbTable.Rows.Count > 0 Then drxR = CType(dtbTable.Rows(0), clsDrxFormMenu)
					End Using
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown as it is, so an abort is not reported as a data
			' error. The runtime re-raises it at the end of any catch block anyway.
			Throw
		Catch exERR As Exception
			' Every other failure, including a bad parameter name, is wrapped with the table name.
			' The original exception is kept as InnerException.
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return drxR
	End Function
	''' <summary>
	''' Gets the first <see cref="clsDrxFormMenu"/> meeting the WHERE clause.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data row.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxFormMenu
		Dim drxR As clsDrxFormMenu = Nothing
		Try
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				' The name is checked before the command exists, so one bad name fails the whole
				' call with no query sent.
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				' Each parameter name, minus its "@", is used as the column name, so
				' "@FormMenuName" becomes "[FormMenuName] = @FormMenuName". Parameter names must
				' therefore match column names in xFormMenu. Trim removes "@" from both ends of
				' the name.
				alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
			Next spmParam
			' With no parameters, no WHERE is added and every row is read.
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				' The same parameter objects used to build the WHERE text are attached here, so
				' each "@name" in the text has a value to bind to.
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					Using dtbTable As clsDtxFormMenu = New clsDtxFormMenu()
						sdaAdapter.Fill(dtbTable)
						' The query has no ORDER BY, so when several rows match, which one is
						' returned is up to SQL Server. No match gives Nothing.
						If dtbTable.Rows.Count > 0 Then drxR = CType(dtbTable.Rows(0), clsDrxFormMenu)
					End Using
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return drxR
	End Function
	''' <summary>
	''' Gets the first <see cref="clsDrxFormMenu"/> meeting the WHERE clause using "LIKE" operator for strings.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data row.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxFormMenu
		Dim drxR As clsDrxFormMenu = Nothing
		Try
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				' Only String values get LIKE, so the caller supplies any "%" or "_" wildcards,
				' and a string without them matches the whole value. Guids, numbers, Booleans and
				' every other non-String value are compared with "=".
				If TypeOf spmParam.Value Is String Then
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
				Else
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
				End If
			Next spmParam
			' With no parameters, no WHERE is added and every row is read.
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					Using dtbTable As clsDtxFormMenu = New clsDtxFormMenu()
						sdaAdapter.Fill(dtbTable)
						' When several rows match, which one is returned is up to SQL Server,
						' since there is no ORDER BY. No match gives Nothing.
						If dtbTable.Rows.Count > 0 Then drxR = CType(dtbTable.Rows(0), clsDrxFormMenu)
					End Using
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return drxR
	End Function

	''' <summary>
	''' Gets <see cref="clsDrxFormMenu"/> by primary key.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <param name="guidFormMenuID">Identifies the row to find.</param>
	''' <returns>Returns data row.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDrxFormMenu
		Dim drxR As clsDrxFormMenu = Nothing
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Guid, so the key is sent as a
				' uniqueidentifier.
				scmCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					Using dtbTable As clsDtxFormMenu = New clsDtxFormMenu()
						sdaAdapter.Fill(dtbTable)
						' No match gives Nothing rather than an error.
						If dtbTable.Rows.Count > 0 Then drxR = CType(dtbTable.Rows(0), clsDrxFormMenu)
					End Using
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return drxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing all the rows in the table.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					' The table is created inside the adapter's Using but is not disposed, because
					' the caller receives and owns it. An empty result gives an empty table, not
					' Nothing.
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing all the rows in the table.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			' The clause is checked before any SQL is built, so a rejected clause never reaches
			' the server. An empty or Nothing clause passes the check but leaves "ORDER BY" with
			' nothing after it, and that fails when the command runs.
			CheckOrderByClause(strOrderBy)
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] ORDER BY " & strOrderBy
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing rows meeting the WHERE clause.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
			Next spmParam
			' With no parameters, no WHERE is added and every row is returned.
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					' The caller owns the returned table. No matching rows gives an empty table,
					' not Nothing.
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing rows meeting the WHERE clause.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			' The clause is checked before the WHERE list is built, so a bad clause fails before
			' any parameter is looked at.
			CheckOrderByClause(strOrderBy)
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
			Next spmParam
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			' ORDER BY must follow the WHERE clause, so this is appended only after the filter has
			' been joined.
			strSQL &= " ORDER BY " & strOrderBy
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing rows meeting the WHERE clause
	''' using "LIKE" operator for strings.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				' Only String values get LIKE, so the caller supplies any wildcards. Every
				' non-String value is compared with "=".
				If TypeOf spmParam.Value Is String Then
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
				Else
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
				End If
			Next spmParam
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					' The caller owns the returned table. No matching rows gives an empty table,
					' not Nothing.
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function

	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> containing rows meeting the WHERE clause
	''' using "LIKE" operator for strings.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			CheckOrderByClause(strOrderBy)
			Dim alstWhere As List(Of String) = New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spmParam As SqlParameter In aspParams
				If Not spmParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
				End If
				' Only String values get LIKE, so the caller supplies any wildcards. Every
				' non-String value is compared with "=".
				If TypeOf spmParam.Value Is String Then
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
				Else
					alstWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
				End If
			Next spmParam
			If alstWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstWhere.ToArray(), " AND ")
			End If
			' ORDER BY must follow the WHERE clause, so this is appended only after the filter has
			' been joined.
			strSQL &= " ORDER BY " & strOrderBy
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> by primary key.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <param name="guidFormMenuID">Identifies the row to find.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Guid, so the key is sent as a
				' uniqueidentifier.
				scmCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dtxR = New clsDtxFormMenu()
					' A key with no row gives an empty table, not Nothing.
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function

	''' <summary>
	''' Gets <see cref="clsDtxFormMenu"/> by primary key.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <param name="guidFormMenuID">Identifies the row to find.</param>
	''' <returns>Returns data table.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDtxFormMenu
		Dim dtxR As clsDtxFormMenu
		Try
			CheckOrderByClause(strOrderBy)
			' The sort is checked before this string is built, so only a clause that passed the
			' check is concatenated.
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID ORDER BY " & strOrderBy
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dtxR = New clsDtxFormMenu()
					sdaAdapter.Fill(dtxR)
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dtxR
	End Function
	''' <summary>
	''' Gets <see cref="clsDsxFormMenu"/> containing all the rows in the table.
	''' </summary>
	''' <param name="scConnection">The SqlConnection object that has a valid connection string.</param>
	''' <returns>Returns data set.</returns>
	''' <remarks>This method does NOT open or close the SqlConnection object
	''' property. Any exceptions that occur during the use of the SqlConnection
	''' object will cause this method to throw an Exception.</remarks>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxFormMenu
		Dim dsxR As clsDsxFormMenu
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
					dsxR = New clsDsxFormMenu()
					' Rows go into the data set table named "xFormMenu", and Fill creates that
					' table if the data set has none by that name.
					sdaAdapter.Fill(dsxR, "xFormMenu")
				End Using
			End Using
		Catch exERR As System.Threading.ThreadAbortException
			Throw
		Catch exERR As Exception
			' The original exception is kept as InnerException, and the message names the table.
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & exERR.Message, exERR)
		End Try
		Return dsxR
	End Function
#End Region
End Class
