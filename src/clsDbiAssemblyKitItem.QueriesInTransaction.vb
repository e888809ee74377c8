Partial Friend NotInheritable Class clsDbiAssemblyKitItem

	'********************************************************************************************************************************************
#Region " Generic Select Functions "

#Region " GetDataTable Functions "

	' Retrieve all information from iAssemblyKitItem for ALL records and return as a iAssemblyKitItem DataTable
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiAssemblyKitItem

		' Returns every row, ordered by strOrderBy. The sort text is required: Nothing, empty, or
		' any term BuildOrderBy rejects ends in the wrapped ApplicationException below, and no
		' query is sent.
		Try

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] ORDER BY " + BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTableSort = New clsDtiAssemblyKitItem
					' Fill opens the connection if it is closed and closes it again afterwards,
					' and leaves an already open connection open. If the connection has a pending
					' transaction, stTransaction must be that transaction or the command fails.
					adpAdapter.Fill(GetDataTableSort)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem and return as a iAssemblyKitItem DataTable
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAssemblyKitItem

		' Each parameter becomes an equality test on the column named by its ParameterName without
		' the '@', and the tests are joined with AND, so parameter names must match column names.
		' For example, @ItemID with value 7 gives WHERE [ItemID] = @ItemID. With no parameters
		' there is no WHERE clause and every row is returned. A name without a leading '@' throws
		' inside the Try, so it reaches the caller wrapped in the outer ApplicationException.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, add the appropriate clause to the command
				astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTable = New clsDtiAssemblyKitItem
					' AddRange attaches the caller's parameter objects to this command's
					' collection. A SqlParameter can belong to only one collection, so each call
					' needs new parameter objects. Without ORDER BY the row order is whatever the
					' server returns.
					adpAdapter.Fill(GetDataTable)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem and return as a iAssemblyKitItem DataTable
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAssemblyKitItem

		' Same WHERE rules as GetDataTable, followed by an ORDER BY from BuildOrderBy. For
		' example, "ItemID DESC" with @AssemblyKitID gives ... WHERE [AssemblyKitID] =
		' @AssemblyKitID ORDER BY [ItemID] DESC. The sort text is checked before the command is
		' created.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, add the appropriate clause to the command
				astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Add the ORDER BY portion of the command
			strSQLCommand += " ORDER BY " & BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTableSort = New clsDtiAssemblyKitItem
					' Any failure above, from a bad sort term or a bad parameter name to a server
					' error, leaves no return value and reaches the caller as an
					' ApplicationException with the original exception as its inner exception.
					adpAdapter.Fill(GetDataTableSort)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem using LIKE and return as a iAssemblyKitItem DataTable
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAssemblyKitItem

		' LIKE or = is chosen by the runtime type of each parameter's Value, not by the column or
		' by SqlDbType. A String value is used as a LIKE pattern, so the caller supplies any
		' wildcards. For example, 'AB%' matches values starting with AB, while a string with no
		' wildcard acts as equality. Any % or _ inside a value also acts as a wildcard. Values of
		' every other type, including Nothing and DBNull, get =.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, if this is a string type field then use LIKE instead of = in the WHERE clause
				If TypeOf spParam.Value Is String Then

					' Yes, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

				Else

					' No, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

				End If

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTableLike = New clsDtiAssemblyKitItem
					' As with the equality queries, the parameter objects stay attached to this
					' command and must not be passed again to another call.
					adpAdapter.Fill(GetDataTableLike)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem using LIKE and return as a iAssemblyKitItem DataTable
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAssemblyKitItem

		' Same LIKE and = rules as GetDataTableLike, with ORDER BY appended after the WHERE
		' clause. A string pattern and a sort can be combined, e.g. @ItemID = 'AB%' sorted by
		' "AssemblyKitItemQuantity DESC".
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, if this is a string type field then use LIKE instead of = in the WHERE clause
				If TypeOf spParam.Value Is String Then

					' Yes, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

				Else

					' No, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

				End If

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Add the ORDER BY portion of the command
			strSQLCommand += " ORDER BY " & BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTableLikeSort = New clsDtiAssemblyKitItem
					adpAdapter.Fill(GetDataTableLikeSort)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Populate DataTable based on a single UniqueIdentifier
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
		ByVal lngAssemblyKitItemID As Long) As clsDtiAssemblyKitItem

		' Looks up rows by one key value. AddWithValue with a Long sends a bigint parameter. When
		' no row matches, an empty table is returned rather than an error.
		Try

			' Create the SQL statement to select the row from the database and place it in a DataTable
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters to SQL Cmd
				cmdCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTable = New clsDtiAssemblyKitItem
					adpAdapter.Fill(GetDataTable)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Populate DataTable based on a single UniqueIdentifier
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
		ByVal lngAssemblyKitItemID As Long) As clsDtiAssemblyKitItem

		' The ORDER BY is still required and validated here even though every returned row has the
		' same key value.
		Try

			' Create the SQL statement to select the row from the database and place it in a DataTable
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID ORDER BY " + BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters to SQL Cmd
				cmdCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataTable
					GetDataTableSort = New clsDtiAssemblyKitItem
					adpAdapter.Fill(GetDataTableSort)

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

#End Region

#Region " GetDataSet Functions "

	' Retrieve all information from iAssemblyKitItem for ALL records and return as a iAssemblyKitItem DataSet
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiAssemblyKitItem

		' Returns every row with no WHERE or ORDER BY, so row order is whatever the server
		' returns.
		Try

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataSet
					GetDataSet = New clsDsiAssemblyKitItem
					' Rows go into the DataSet table named "iAssemblyKitItem", and Fill creates
					' that table if none by that name exists. This name must therefore match the
					' DataSet's own table name, or the rows land in a separate new table.
					adpAdapter.Fill(GetDataSet, "iAssemblyKitItem")

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve all information from iAssemblyKitItem sorted and return as a iAssemblyKitItem DataSet
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiAssemblyKitItem

		' Every row, ordered by strOrderBy. The same BuildOrderBy rules apply, so an empty or
		' unknown sort fails before any query runs.
		Try

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] ORDER BY " + BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataSet
					GetDataSetSort = New clsDsiAssemblyKitItem
					adpAdapter.Fill(GetDataSetSort, "iAssemblyKitItem")

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem and return as a iAssemblyKitItem DataSet
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAssemblyKitItem

		' Same equality rules as GetDataTable, filling a DataSet instead of a table. With no
		' parameters every row is returned.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, add the appropriate clause to the command
				astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataSet
					GetDataSet = New clsDsiAssemblyKitItem
					adpAdapter.Fill(GetDataSet, "iAssemblyKitItem")

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem and return as a iAssemblyKitItem DataSet
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAssemblyKitItem

		' Equality filters plus ORDER BY. Any bad parameter name or sort term fails before the
		' query is sent.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, add the appropriate clause to the command
				astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Add the ORDER BY portion of the command
			strSQLCommand += " ORDER BY " & BuildOrderBy(strOrderBy)

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataSet
					GetDataSetSort = New clsDsiAssemblyKitItem
					adpAdapter.Fill(GetDataSetSort, "iAssemblyKitItem")

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

	' Retrieve specific information from iAssemblyKitItem using LIKE and return as a iAssemblyKitItem DataSet
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAssemblyKitItem

		' Same LIKE and = rules as GetDataTableLike. String values are patterns, so a value
		' without wildcards matches exactly.
		Try

			' Create a new generic List(Of String) object to add all the clauses to
			Dim astrClauses As New List(Of String)

			' Build the sql SELECT command
			Dim strSQLCommand As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Are there any parameters?
			For Each spParam As SqlClient.SqlParameter In aspParams

				' Verify the parameter names
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Yes, if this is a string type field then use LIKE instead of = in the WHERE clause
				If TypeOf spParam.Value Is String Then

					' Yes, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

				Else

					' No, add the appropriate clause to the command
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

				End If

			Next spParam

			' Add the WHERE clause to the command if any parameters were used
			If astrClauses.Count > 0 Then strSQLCommand += " WHERE " & Join(astrClauses.ToArray, " AND ")

			' Create and setup the SQL Command
			Using cmdCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQLCommand, scConnection, stTransaction)

				' Add parameters (if any)
				cmdCommand.Parameters.AddRange(aspParams)

				' Create a DataAdaptor
				Using adpAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdCommand)

					' Create and fill the DataSet
					GetDataSetLike = New clsDsiAssemblyKitItem
					adpAdapter.Fill(GetDataSetLike, "iAssemblyKitItem")

				End Using

			End Using

		Catch objException As Threading.ThreadAbortException

			' Thread abort exceptions are not really errors, it just means it was shut down, so pass it on unchanged
			Throw

		Catch objException As Exception

			' Create and throw a new application exception and return it to the calling procedure
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & _
				objException.Message, objException)

		End Try

	End Function

#End Region


#End Region
	'********************************************************************************************************************************************

End Class
