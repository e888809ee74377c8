Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

''' -----------------------------------------------------------------------------
''' <summary>
'''   Implements the Database Interface for this table.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Friend NotInheritable Class clsDbiStockTakeLevel

#Region " PUBLIC: GetDataSet() "

#Region "GetDataSetSort(string strOrderBy)"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSetSort
	' Purpose:  Fill a clsDsiStockTakeLevel dataset object with data from the 
	'           database table using given sort.
	' Entry:    strOrderBy
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiStockTakeLevel
		' Returns every row of the table sorted by strOrderBy. The sort string is checked before
		' the connection is opened.
		Try

			Dim strSQL As String
			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] ORDER BY " & ValidateOrderBy(strOrderBy)
			' Each call opens and disposes its own connection from
			' ApplicationVariables.gConnectionString. Using closes it even when Fill throws.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSetSort = New clsDsiStockTakeLevel
						' Passing the table name loads the rows into the typed dataset's
						' "iStockTakeLevel" table. Without it, Fill would add a separate table
						' named "Table".
						sdaAdapter.Fill(GetDataSetSort, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown as is so the general handler below does not wrap
			' it. Every other failure, including SQL errors and the argument checks above,
			' surfaces as an ApplicationException with the original as InnerException.
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetDataSet() - no SORT"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSet
	' Purpose:  Fill a clsDsiStockTakeLevel dataset object with data from 
	'           from the database table.
	' Entry:    aspParams - the SQL parameters for a SQL WHERE clause
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
		Try
			' Form the SQL string
			Dim strSQL As String
			' With no parameters the list stays empty, no WHERE clause is added and every row of
			' the table is returned.
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				' Without the leading '@', the text after '=' would be read as a column name
				' rather than a parameter, so such a name is refused up front. A Nothing element
				' in aspParams fails here too. Both failures are caught below and rethrown as
				' ApplicationException.
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' The parameter name serves as both placeholder and column: "@InventoryID" becomes
				' "[InventoryID] = @InventoryID", so each name must be a column of iStockTakeLevel
				' with a leading '@'. Two parameters give "WHERE [InventoryID] = @InventoryID AND
				' [StockTakeLevelCurrent] = @StockTakeLevelCurrent". Trim removes '@' from both
				' ends of the name.
				aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' The parameters are attached to this command's collection. SqlClient refuses
					' a SqlParameter that already belongs to another command, so callers need new
					' parameter objects for each call.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSet = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSet, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetDataSet() - SORT"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSetSort
	' Purpose:  Fill a clsDsiStockTakeLevel dataset object with data from the 
	'           database table using give sort.
	' Entry:    strOrderBy
	'           aspParams - the SQL parameters for a SQL WHERE clause
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
		Try
			' Form the SQL string
			Dim strSQL As String
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")
			' Add the ORDER BY clause
			strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSetSort = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSetSort, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetDataSetLike() - no SORT"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSetLike
	' Purpose:  Fill a clsDsiStockTakeLevel dataset object with data from 
	'           from the database table.
	' Entry:    aspParams - the SQL parameters for a SQL WHERE clause
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
		Try
			' Form the SQL string
			Dim strSQL As String
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only String values are compared with LIKE, so the caller supplies any wildcards:
				' "AB%" matches every value beginning "AB". A string with no wildcard acts much
				' like equality. Numbers, dates and other types keep "=".
				If TypeOf spParam.Value Is String Then
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' A DBNull.Value parameter still produces "= @name", which is never true
					' against a NULL column, so it matches no row. The exact-match overloads
					' behave the same way.
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSetLike = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSetLike, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetDataSetLike() - SORT"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSetLikeSort
	' Purpose:  Fill a clsDsiStockTakeLevel dataset object with data from the 
	'           database table using give sort.
	' Entry:    strOrderBy
	'           aspParams - the SQL parameters for a SQL WHERE clause
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
		Try
			' Form the SQL string
			Dim strSQL As String
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")
			' Add the ORDER BY clause
			strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSetLikeSort = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSetLikeSort, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#End Region

#Region "PUBLIC: GetRecord() "

#Region "GetDataSet() - Using the Primary Key"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSet
	' Purpose:  Fill an clsDsiStockTakeLevel dataset object with an iStockTakeLevel 
	'           record from the database table using the primary key.
	' Entry:    lngStockTakeLevelID    the StockTakeLevelID to use as the primary key
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal lngStockTakeLevelID As Long) As clsDsiStockTakeLevel
		' When no row has this ID, the dataset comes back with an empty table, not Nothing.
		Try
			Dim strSQL As String
			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID"
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' AddWithValue with a Long sends the key as bigint.
					scCommand.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSet = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSet, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetDataSetSort(string strOrderBy Using the Primary Key)"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetDataSetSort
	' Purpose:  Fill an clsDsiStockTakeLevel dataset object with an iStockTakeLevel 
	'           record from the database table using the primary key.
	' Entry:    lngStockTakeLevelID    the StockTakeLevelID to use as the primary key
	' ------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngStockTakeLevelID As Long) As clsDsiStockTakeLevel
		Try
			Dim strSQL As String
			' The sort string is checked here as in the other sort overloads, so an invalid value
			' fails the call even though the key filter alone would select the row.
			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetDataSetSort = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetDataSetSort, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetRecord() - Using the Primary Key"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetRecord
	' Purpose:  Fill an clsDsiStockTakeLevel dataset object with an iStockTakeLevel 
	'           record from the database table using the primary key.
	' Entry:    lngStockTakeLevelID    the StockTakeLevelID to use as the primary key
	' ------------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal lngStockTakeLevelID As Long) As clsDsiStockTakeLevel
		Try
			Dim strSQL As String
			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID"
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetRecord = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetRecord, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetRecord()"

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.GetRecord
	' Purpose:  Fill an clsDsiStockTakeLevel table-like object with
	'           a iStockTakeLevel record from the database table using the given
	'           SQL parameters.
	' Entry:    aspParams
	' ------------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
		' Despite the name, every matching row is returned in the dataset, not only the first.
		Try
			' Form the SQL string
			Dim strSQL As String
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetRecord = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetRecord, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
	End Function
#End Region

#Region "GetRecordLike()"

	''' <summary>
	''' Builds the same LIKE and "=" filter as GetDataSetLike and returns the whole result as a
	''' dataset, with no limit to one row.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel
#Region "Body"

		Try
			' Form the SQL string
			Dim strSQL As String
			Dim aliParamList As New List(Of String)
			Dim spParam As SqlParameter

			strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
			' Build the sql parameter list
			For Each spParam In aspParams
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause if present
			If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")

			' Create the database objects
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						' Fill the dataset
						GetRecordLike = New clsDsiStockTakeLevel
						sdaAdapter.Fill(GetRecordLike, "iStockTakeLevel")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			Throw
		Catch thrException As Exception
			Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
		End Try
#End Region

	End Function
#End Region

#End Region

#Region "PUBLIC: GetDataRow() "

#Region "GetDataRow()"

  ''' <summary>
  ''' Runs on the caller's connection, which this method neither opens nor disposes. If that
  ''' connection is closed, Fill opens it for the query and closes it again. Only the first row read
  ''' is returned, or Nothing when the table is empty; with no ORDER BY, which row comes first is up
  ''' to the server.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiStockTakeLevel.clsDriStockTakeLevel
#Region "Body"

    Dim drRow as clsDbiStockTakeLevel.clsDriStockTakeLevel = Nothing
    Try
      ' Form the SQL string
      Dim strSQL as String

      strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

      ' Create the database objects
      Using scCommand as New SqlCommand(strSQL, scConnection)
        Using sdaAdapter as New SqlDataAdapter(scCommand)
          Using dtTable as New clsDbiStockTakeLevel.clsDtiStockTakeLevel
            ' Fill the table
            sdaAdapter.Fill(dtTable)
            ' Rows(0) is read only after the count check, so an empty result returns Nothing
            ' rather than throwing.
            If dtTable.Rows.Count > 0 then drRow = DirectCast(dtTable.Rows(0), clsDbiStockTakeLevel.clsDriStockTakeLevel)
          End Using
        End Using
      End Using

    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch thrException as Exception
      Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
    End Try

    Return drRow
#End Region

  End Function
#End Region

#Region "GetDataRow() - by SqlParameter"

  ''' <summary>
  ''' Builds the same exact-match WHERE as GetDataSet on the caller's connection and returns the
  ''' first matching row, or Nothing when none match. With no parameters it behaves like the
  ''' overload above.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiStockTakeLevel.clsDriStockTakeLevel
#Region "Body"

    Dim drRow as clsDbiStockTakeLevel.clsDriStockTakeLevel = Nothing
    Try
      ' Form the SQL string
      Dim strSQL as String
      Dim aliParamList as New List(Of String)
      Dim spParam as SqlParameter

      strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"
      ' Build the sql parameter list
      For Each spParam in aspParams
        If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        aliParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next spParam

      ' Add the WHERE clause if present
      If aliParamList.Count > 0 Then strSQL &= " WHERE " & Join(aliParamList.ToArray(), " AND ")

      ' Create the database objects
      Using scCommand as New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter as New SqlDataAdapter(scCommand)
          Using dtTable as New clsDbiStockTakeLevel.clsDtiStockTakeLevel
            ' Fill the table
            sdaAdapter.Fill(dtTable)
            If dtTable.Rows.Count > 0 then drRow = DirectCast(dtTable.Rows(0), clsDbiStockTakeLevel.clsDriStockTakeLevel)
          End Using
        End Using
      End Using

    Catch thrException As System.Threading.ThreadAbortException
      Throw
    Catch thrException as Exception
      Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & thrException.Message, thrException)
    End Try

    Return drRow
#End Region

  End Function
#End Region

#End Region

	' ------------------------------------------------------------------------
	' Name:	    clsDbiStockTakeLevel.ValidateOrderBy
	' Purpose:  Allow only column names, brackets, commas and sort directions
	'           in an ORDER BY clause.
	' ------------------------------------------------------------------------
	Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
		' Only letters, digits, underscores, brackets, dots, commas and whitespace pass.
		' "[InventoryID] DESC, StockTakeLevelID" is accepted, while a quote, semicolon, hyphen or
		' parenthesis throws ArgumentException before any connection is opened. An empty or
		' Nothing value also passes and leaves "ORDER BY " with no column after it, which the
		' server rejects. Every caller runs this inside its Try, so both cases reach the caller as
		' the wrapped ApplicationException.
		If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
		Return strOrderBy
	End Function

End Class
