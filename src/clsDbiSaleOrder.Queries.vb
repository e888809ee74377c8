' Reads rows of the iSaleOrder table through ADO.NET and returns them either as a clsDtiSaleOrder
' table or as a clsDsiSaleOrder dataset whose table is named "iSaleOrder". Every method selects
' the same eight columns, opens its own connection from ApplicationVariables.gConnectionString,
' fills the result through a SqlDataAdapter and disposes everything before returning. Filters come
' either from a fixed SaleOrderID parameter or from caller-supplied SqlParameters whose names
' double as column names, joined with AND. Sort variants use a caller-given ORDER BY text only
' after CheckSaleOrderOrderBy accepts it. Failures other than thread aborts surface as an
' ApplicationException carrying the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiSaleOrder

#Region "Methods - Get Data Table"

	''' <summary>
	''' Fills a typed DataTable with the rows whose SaleOrderID equals the argument; when nothing
	''' matches, the caller gets an empty table, not Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal lngSaleOrderID As Long) As clsDtiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"WHERE [SaleOrderID] = @SaleOrderID"
		Try
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					' AddWithValue infers the SQL type from the Long, so the ID travels as a
					' bigint parameter rather than as text inside the SQL string.
					cmd.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
					Using adp As New SqlDataAdapter(cmd)
						' The function name serves as the return variable; it is assigned before
						' Fill so the caller receives the filled instance.
						GetDataTable = New clsDtiSaleOrder
						adp.Fill(GetDataTable)
					End Using
				End Using
				' Only reached on success; when Open or Fill throws, the Using block still
				' disposes the connection.
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass up unchanged instead of being wrapped like the failures below.
			Throw
		Catch ex As Exception
			' Every other failure is rewrapped with a method prefix, including exceptions thrown
			' by the checks inside this Try; the original stays available as InnerException.
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Same ID filter as GetDataTable plus a caller-supplied sort; strOrderBy is concatenated into
	''' the SQL text, so the command is only built after CheckSaleOrderOrderBy has accepted it.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal lngSaleOrderID As Long) As clsDtiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"WHERE [SaleOrderID] = @SaleOrderID " & _
			"ORDER BY " & strOrderBy
		Try
			' Runs before any connection opens, so a rejected sort string costs no database round
			' trip; its ApplicationException reaches the caller wrapped by the Catch below.
			CheckSaleOrderOrderBy(strOrderBy)
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
					Using adp As New SqlDataAdapter(cmd)
						GetDataTableSort = New clsDtiSaleOrder
						adp.Fill(GetDataTableSort)
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function

#End Region
#Region "Methods - Get Data Set"

	''' <summary>
	''' Returns every row of iSaleOrder with no filter, so the size of the result follows the size
	''' of the table.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSet = New clsDsiSaleOrder
						' Naming the source table makes the adapter put the rows into the dataset
						' table "iSaleOrder" instead of one called "Table".
						adp.Fill(GetDataSet, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Unfiltered like the parameterless GetDataSet, ordered by the checked strOrderBy text, for
	''' example "[SaleOrderDate] DESC".
	''' </summary>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"ORDER BY " & strOrderBy
		Try
			CheckSaleOrderOrderBy(strOrderBy)
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSetSort = New clsDsiSaleOrder
						adp.Fill(GetDataSetSort, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	Friend Shared Function GetDataSet( _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim lstWhereClauseParts As New List(Of String)

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			' One bad name throws before a connection is opened, so the call either uses all
			' parameters or none.
			For Each spParam As SqlParameter In aspParams
				' The name must start with '@' because it is reused both as the SQL placeholder
				' and, once stripped, as the column name.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' Trim removes '@' characters from both ends of the name, and the rest is
				' bracketed as a column identifier; a name that is not a column of iSaleOrder
				' therefore makes the query fail when it executes.
				lstWhereClauseParts.Add( _
				 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
				 spParam.ParameterName)
			Next
			' An empty list leaves the SQL without a WHERE keyword instead of a dangling clause.
			If lstWhereClauseParts.Count > 0 Then
				strSQL &= " WHERE " & _
				 String.Join(" AND ", lstWhereClauseParts.ToArray)
			End If
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					' The caller's own SqlParameter objects are attached, so their names match the
					' placeholders built above character for character.
					cmd.Parameters.AddRange(aspParams)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSet = New clsDsiSaleOrder
						adp.Fill(GetDataSet, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Combines the equality filter of the ParamArray GetDataSet with a sort; the WHERE part is
	''' appended first because ORDER BY must follow it in the statement.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim lstWhereClauseParts As New List(Of String)

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				lstWhereClauseParts.Add( _
				 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
				 spParam.ParameterName)
			Next
			If lstWhereClauseParts.Count > 0 Then
				strSQL &= " WHERE " & _
				 String.Join(" AND ", lstWhereClauseParts.ToArray)
			End If
			' Checked only after the WHERE loop, so a name without '@' is reported before a bad
			' sort string.
			CheckSaleOrderOrderBy(strOrderBy)
			strSQL &= " " & _
			 "ORDER BY " & strOrderBy
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddRange(aspParams)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSetSort = New clsDsiSaleOrder
						adp.Fill(GetDataSetSort, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	Friend Shared Function GetDataSetLike( _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim lstWhereClauseParts As New List(Of String)

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' The choice depends on the runtime type of Value: a string without '%' or '_'
				' behaves like equality, while Nothing, DBNull, numbers, dates and Booleans take
				' the "=" branch.
				If TypeOf (spParam.Value) Is String Then
					lstWhereClauseParts.Add( _
					 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & _
					 spParam.ParameterName)
				Else
					lstWhereClauseParts.Add( _
					 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					 spParam.ParameterName)
				End If
			Next
			If lstWhereClauseParts.Count > 0 Then
				strSQL &= " WHERE " & _
				 String.Join(" AND ", lstWhereClauseParts.ToArray)
			End If
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddRange(aspParams)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSetLike = New clsDsiSaleOrder
						adp.Fill(GetDataSetLike, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	Friend Shared Function GetDataSetLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim lstWhereClauseParts As New List(Of String)

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				If TypeOf (spParam.Value) Is String Then
					lstWhereClauseParts.Add( _
					 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & _
					 spParam.ParameterName)
				Else
					lstWhereClauseParts.Add( _
					 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					 spParam.ParameterName)
				End If
			Next
			If lstWhereClauseParts.Count > 0 Then
				strSQL &= " WHERE " & _
				 String.Join(" AND ", lstWhereClauseParts.ToArray)
			End If
			' Same ordering rule as GetDataSetSort: the filter comes first, then the validated
			' sort text.
			CheckSaleOrderOrderBy(strOrderBy)
			strSQL &= " " & _
			 "ORDER BY " & strOrderBy
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddRange(aspParams)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSetLikeSort = New clsDsiSaleOrder
						adp.Fill(GetDataSetLikeSort, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Dataset counterpart of GetDataTable: rows with the given SaleOrderID go into the
	''' "iSaleOrder" table of a new clsDsiSaleOrder.
	''' </summary>
	Friend Shared Function GetDataSet( _
	 ByVal lngSaleOrderID As Long) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"WHERE [SaleOrderID] = @SaleOrderID"
		Try
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSet = New clsDsiSaleOrder
						adp.Fill(GetDataSet, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' ID filter plus checked sort, returned as a dataset; the ORDER BY text is already in strSQL,
	''' but no command is created until the check passes.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal lngSaleOrderID As Long) As clsDsiSaleOrder

		'Retrieves data from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"WHERE [SaleOrderID] = @SaleOrderID " & _
			"ORDER BY " & strOrderBy
		Try
			CheckSaleOrderOrderBy(strOrderBy)
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
					Using adp As New SqlDataAdapter(cmd)
						GetDataSetSort = New clsDsiSaleOrder
						adp.Fill(GetDataSetSort, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetDataSet: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function

#End Region
#Region "Methods - Get Record"

	''' <summary>
	''' Same query as GetDataSet(Long); the code does not look at how many rows came back, so the
	''' caller handles the zero-row case when the ID does not exist.
	''' </summary>
	Friend Shared Function GetRecord( _
	 ByVal lngSaleOrderID As Long) As clsDsiSaleOrder

		'Retrieves a single record from the iSaleOrder table.

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder] " & _
			"WHERE [SaleOrderID] = @SaleOrderID"
		Try
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
					Using adp As New SqlDataAdapter(cmd)
						GetRecord = New clsDsiSaleOrder
						adp.Fill(GetRecord, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetRecord: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Equality filter from parameter names, as in the ParamArray GetDataSet; with no parameters
	''' nothing narrows the result and every row is returned.
	''' </summary>
	Friend Shared Function GetRecord( _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder

		'Retrieves a single record from the iSaleOrder table.

		Dim lstWhereClauseParts As New List(Of String)

		Dim strSQL As String = _
			"SELECT " & _
			"[SaleOrderID], " & _
			"[SaleOrderNo], " & _
			"[iCustomerCompanyID], " & _
			"[SaleOrderDate], " & _
			"[SaleOrderDeliveryNote], " & _
			"[SaleOrderGeneralNote], " & _
			"[SaleOrderIsClosed], " & _
			"[SaleOrderIsInactive] " & _
			"FROM [iSaleOrder]"
		Try
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				lstWhereClauseParts.Add( _
				 "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
				 spParam.ParameterName)
			Next
			If lstWhereClauseParts.Count > 0 Then
				strSQL &= " WHERE " & _
				 String.Join(" AND ", lstWhereClauseParts.ToArray)
			End If
			Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
				cnn.Open()
				Using cmd As New SqlCommand(strSQL, cnn)
					cmd.Parameters.AddRange(aspParams)
					Using adp As New SqlDataAdapter(cmd)
						GetRecord = New clsDsiSaleOrder
						' The dataset holds every row that matches all parameters together;
						' nothing here reduces it to one.
						adp.Fill(GetRecord, "iSaleOrder")
					End Using
				End Using
				cnn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbiSaleOrder.GetRecord: Error retrieving data " & _
			 "from table ""iSaleOrder"": " & ex.Message, ex)
		End Try

	End Function

#End Region
#Region "Methods - Helpers"

	''' <summary>
	''' Guards the ORDER BY text that the sort methods paste into SQL, since a sort clause cannot be
	''' sent as a parameter value.
	''' </summary>
	Private Shared Sub CheckSaleOrderOrderBy(ByVal strOrderBy As String)

		'Allows only column names, brackets, dots, commas and spaces (ASC/DESC included).

		If strOrderBy Is Nothing OrElse _
		 Not Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]+$") Then
			' Nothing and "" both end up here, because the pattern needs at least one character
			' from letters, digits, underscore, whitespace, '[', ']', '.' and ','. So
			' "[SaleOrderDate] DESC, [SaleOrderNo]" passes, while "SaleOrderNo;" and
			' "LEN(SaleOrderNo)" fail.
			Throw New ApplicationException( _
			 "Invalid ORDER BY clause: " & strOrderBy)
		End If

	End Sub

#End Region

End Class
