' Runs read-only SELECT queries against the iRecertificationLayoutQuality table on a connection
' and transaction supplied by the caller. Results come back as one typed row, a typed table or a
' typed data set. Every query selects the same four columns. The variants differ only in how the
' WHERE clause is built (a single ID, equality on named parameters, or LIKE for string parameters)
' and in whether caller text is appended as ORDER BY after passing CheckOrderBy. Failures are
' wrapped in an ApplicationException, except thread aborts, and committing or rolling back stays
' with the caller.
Imports System
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality

#Region " Select "
	''' <summary>
	''' Looks up one record by its ID and returns the first row of the filled typed table, or
	''' Nothing when no row matches.
	''' </summary>
	Friend Shared Function GetDataRow( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal guidRecertificationLayoutQualityID As Guid _
	 ) As clsDriRecertificationLayoutQuality
	 
		' Starts as Nothing so that a lookup finding no row returns Nothing instead of throwing.
		Dim driRecertificationLayoutQuality As clsDriRecertificationLayoutQuality = Nothing
		Try
		
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality] " _
			 & "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
			
			' The transaction is passed because SqlCommand refuses to run on a connection with a
			' pending local transaction unless the command is enlisted in it. It may be Nothing
			' when the caller has no transaction.
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				' AddWithValue infers the SQL type from the Guid, so the ID reaches the server as
				' a uniqueidentifier parameter rather than as text spliced into the query.
				cmdSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Using dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
						' Fill opens the connection itself if it is closed and returns it to that
						' state afterwards. With a transaction in play the connection is already
						' open.
						adtAdapter.Fill(dtiRecertificationLayoutQuality)
						If dtiRecertificationLayoutQuality.Rows.Count > 0 Then
							' DirectCast assumes the typed table creates
							' clsDriRecertificationLayoutQuality rows; otherwise the
							' InvalidCastException surfaces wrapped by the general catch below.
							driRecertificationLayoutQuality = DirectCast(dtiRecertificationLayoutQuality.Rows(0), clsDriRecertificationLayoutQuality)
						End If
					End Using
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Rethrown bare so a thread abort reaches the caller as itself rather than being
			' wrapped as an ApplicationException by the next catch.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, so the SQL error details and stack
			' survive the wrapping.
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try
		Return driRecertificationLayoutQuality
		
	End Function
	
	''' <summary>
	''' Returns every row of the table, unfiltered and in whatever order the server produces.
	''' </summary>
	Friend Shared Function GetDataTable( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					' Not in a Using block because it is returned: the caller owns and disposes
					' the table, while the command and adapter are disposed here on the way out of
					' the Return.
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Same as the unfiltered GetDataTable but sorted by caller text. For example, strOrderBy
	''' "RecertificationLayoutQualityOrder ASC" gives "... FROM [iRecertificationLayoutQuality]
	''' ORDER BY RecertificationLayoutQualityOrder ASC".
	''' </summary>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			' ORDER BY cannot be sent as a SQL parameter, so the text is spliced into the
			' statement and must first pass CheckOrderBy.
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality] " _
			 & "ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Filters by equality on every supplied parameter, taking each column name from the
	''' parameter's own name.
	''' </summary>
	Friend Shared Function GetDataTable( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			' Each parameter name doubles as the column name.
			' "@RecertificationLayoutQualityIsActive" with value True gives
			' "[RecertificationLayoutQualityIsActive] = @RecertificationLayoutQualityIsActive",
			' and two parameters join as "[A] = @A AND [B] = @B".
			For Each spParam In aspParams
				' A name without the leading '@' aborts the whole call before any SQL is sent,
				' even if earlier parameters were valid.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' Trim strips '@' from both ends of the name, so only the bracketed column part
				' loses it while the placeholder keeps it.
				strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			' With no parameters the WHERE clause is left out and all rows come back.
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				' The same parameter objects that built the text are attached, so placeholder
				' names match by construction. A SqlParameter already held by another command's
				' collection is rejected here, so each call needs fresh parameter objects.
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Combines the equality filter of the parameter overload with checked ORDER BY text appended
	''' after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			' Appended after WHERE, as SQL requires. One parameter plus
			' "RecertificationLayoutQuality" yields "... WHERE [X] = @X ORDER BY
			' RecertificationLayoutQuality".
			strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Like the equality overload, but string-valued parameters are matched with LIKE, so the
	''' caller's value carries any wildcards.
	''' </summary>
	Friend Shared Function GetDataTableLike( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' The operator follows the runtime type of Value. A String such as "Gloss%" builds
				' "[RecertificationLayoutQuality] LIKE @RecertificationLayoutQuality", while a
				' Guid, Boolean or number builds "=". DBNull.Value is not a String, so it builds
				' "=", which under default ANSI null handling matches no row.
				If TypeOf spParam.Value Is String Then
					strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Adds checked ORDER BY text after the mixed LIKE and equality filter of GetDataTableLike.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			' The sort is appended only after the WHERE text is complete, so the clause order
			' stays valid whether or not any filter was added.
			strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Returns the rows matching one ID as a table rather than a single row, so a missing ID gives
	''' an empty table instead of Nothing.
	''' </summary>
	Friend Shared Function GetDataTable( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal guidRecertificationLayoutQualityID As Guid _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality] " _
			 & "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try
	End Function
	
	''' <summary>
	''' Same single-ID filter with an ORDER BY appended. The sort only changes the result when more
	''' than one row carries that ID.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal guidRecertificationLayoutQualityID As Guid _
	 ) As clsDtiRecertificationLayoutQuality
	 
		Try
		
			' The ID filter and the checked sort text are built in one expression, so the ORDER BY
			' always follows the WHERE clause.
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality] " _
			 & "WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID" _
			 & " ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dtiRecertificationLayoutQuality As New clsDtiRecertificationLayoutQuality()
					adtAdapter.Fill(dtiRecertificationLayoutQuality)
					Return dtiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try
	End Function
	
	''' <summary>
	''' Fills a typed data set instead of a table, with all rows landing in its table named
	''' "iRecertificationLayoutQuality".
	''' </summary>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction _
	 ) As clsDsiRecertificationLayoutQuality
	 
		Try
		
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dsiRecertificationLayoutQuality As New clsDsiRecertificationLayoutQuality()
					' The source table name picks which DataTable receives the rows. With no table
					' mappings, the adapter uses it as the target name and creates that table if
					' the data set lacks it.
					adtAdapter.Fill(dsiRecertificationLayoutQuality, "iRecertificationLayoutQuality")
					Return dsiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Data set counterpart of the sorted, unfiltered GetDataTableSort, using the same CheckOrderBy
	''' gate.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction _
	 ) As clsDsiRecertificationLayoutQuality
	 
		Try
		
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality] " _
			 & "ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dsiRecertificationLayoutQuality As New clsDsiRecertificationLayoutQuality()
					adtAdapter.Fill(dsiRecertificationLayoutQuality, "iRecertificationLayoutQuality")
					Return dsiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Data set counterpart of the equality-filtered GetDataTable, with the same '@' name rule and
	''' no WHERE when no parameters are given.
	''' </summary>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDsiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dsiRecertificationLayoutQuality As New clsDsiRecertificationLayoutQuality()
					adtAdapter.Fill(dsiRecertificationLayoutQuality, "iRecertificationLayoutQuality")
					Return dsiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
	''' <summary>
	''' Data set counterpart of the filtered and sorted table query. The filter is built first, then
	''' the checked sort text is appended.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlClient.SqlConnection, _
	 ByVal stTransaction As SqlClient.SqlTransaction, _
 	 ParamArray ByVal aspParams() As SqlClient.SqlParameter _
	 ) As clsDsiRecertificationLayoutQuality
	 
		Try
		
			Dim strParts As New List(Of String)()
				
			Dim strSQL As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] " _
			 & "FROM [iRecertificationLayoutQuality]"
			 
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				strParts.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strParts.Count > 0 Then
				strSQL += " WHERE " + Join(strParts.ToArray(), " AND ")
			End If
			strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
			
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, _
			 scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				
				Using adtAdapter As New SqlDataAdapter(cmdSelect)
					Dim dsiRecertificationLayoutQuality As New clsDsiRecertificationLayoutQuality()
					adtAdapter.Fill(dsiRecertificationLayoutQuality, "iRecertificationLayoutQuality")
					Return dsiRecertificationLayoutQuality
				End Using
				
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
		End Try 
	End Function
	
#End Region
	
	' Allows only column names, brackets, dots, commas, whitespace and ASC/DESC words in a sort clause.
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' The pattern admits only letters, digits, underscore, brackets, dots, commas and
		' whitespace. "[RecertificationLayoutQualityOrder] DESC, RecertificationLayoutQuality"
		' passes, while any quote, semicolon, parenthesis or dash fails. Nothing skips the check
		' and is returned unchanged, and an empty string also matches because of the '*'.
		If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.,\s]*$") Then Throw New ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
		' The text is returned exactly as given; the function only validates and never rewrites or
		' quotes names.
		Return strOrderBy
	End Function
	
End Class
