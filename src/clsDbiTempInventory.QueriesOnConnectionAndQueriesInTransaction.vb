' Reads rows of the iTempInventory table (TempInventoryID, InventoryID, TempInventorySelected)
' with ADO.NET. It returns them as a typed DataSet, as a single typed row, or as a typed
' DataTable. Filters come either from a fixed TempInventoryID or from SqlParameters whose names,
' minus the '@', double as column names. The "Like" variants compare string-valued parameters with
' LIKE, and the "Sort" variants append an ORDER BY clause only after ValidateOrderBy has matched
' it against rxOrderBy. Overloads that take a SqlTransaction bind the command to it. Each query
' method wraps its failures in an ApplicationException that keeps the original as InnerException,
' but lets ThreadAbortException pass through unwrapped.
#Region "Imports statements"

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework.Data

#End Region

Partial Friend NotInheritable Class clsDbiTempInventory

	''' <summary>
	''' Pattern for one sort term: a bracketed name (any characters except ']') or a plain
	''' identifier starting with a letter or underscore, optionally followed by dotted parts and by
	''' whitespace plus ASC or DESC; for example "t.[Inventory ID] desc" is one term.
	''' </summary>
	Private Shared ReadOnly strOrderByIdent As String = "(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?"

	''' <summary>
	''' Anchored at both ends, so the whole string must be one or more terms separated by commas
	''' with optional spaces; "TempInventoryID DESC, InventoryID" matches, while "InventoryID)"
	''' fails on the parenthesis, and IgnoreCase lets "asc" or "Desc" match.
	''' </summary>
	Private Shared ReadOnly rxOrderBy As New Regex( _
	  "^\s*" & strOrderByIdent & "(\s*,\s*" & strOrderByIdent & ")*\s*$", _
	  RegexOptions.IgnoreCase)

	''' <summary>
	''' Guards the raw sort text before the Sort methods concatenate it into SQL, because ORDER BY
	''' cannot be passed as a SqlParameter; Nothing and the empty string are accepted without
	''' running the regex.
	''' </summary>
	Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)
		If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not rxOrderBy.IsMatch(strOrderBy) Then
			' Callers invoke this inside their Try blocks, so this exception reaches their callers
			' as the InnerException of the method's own "Error retrieving data"
			' ApplicationException.
			Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
		End If
	End Sub

#Region "Get methods"

#Region "Get methods returning a strongly typed dataset (clsDsiTempInventory)"

	''' <summary>
	''' Fetches the rows whose TempInventoryID equals the given value into a new typed DataSet;
	''' without a transaction argument, the command runs on the connection as given, and Fill opens
	''' a closed connection and closes it again afterwards.
	''' </summary>
	Friend Shared Function GetRecord( _
				ByVal scConnection As SqlConnection, _
				ByVal lngTempInventoryID As Int64 _
		) As clsDsiTempInventory

		Try

			Dim strSQL As String = "SELECT " & _
			  "[TempInventoryID], " & _
			  "[InventoryID], " & _
			  "[TempInventorySelected]" & _
			  " FROM [iTempInventory] WHERE " & _
			  "[TempInventoryID] = @TempInventoryID"

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

				' AddWithValue infers the SQL type from the Int64 argument, so the key is sent as
				' a bigint parameter rather than being concatenated into the text.
				cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

				' Create the DataAdapter & DataSet 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					' Fill the DataSet. 
					Dim dsRecords As New clsDsiTempInventory

					' Naming the source table "iTempInventory" lets Fill load into the DataSet's
					' table of that name; a key with no match leaves that table with zero rows
					' rather than raising an error.
					daToFill.Fill(dsRecords, "iTempInventory")

					' Returning inside the Using blocks disposes the adapter and command on the
					' way out, while the DataSet itself is handed to the caller.
					Return dsRecords

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			' Rethrowing with a bare Throw keeps the thread-abort exception and its stack intact
			' instead of letting the general handler below wrap it.
			Throw

		Catch ex As Exception

			' The wrapper message adds the method and table name, and ex is kept as InnerException
			' so the underlying SqlException stays reachable.
			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetRecord: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	Friend Shared Function GetRecord( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDsiTempInventory

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				' Every name must start with '@' because the same name serves both as the
				' placeholder in the SQL and, stripped, as the column name; this throw is caught
				' below and wrapped.
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				' Trim("@"c) strips '@' from both ends, so "@InventoryID" becomes "InventoryID";
				' the parameter name must therefore match a column of iTempInventory exactly, or
				' the server rejects the query.
				alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
				' The caller's own SqlParameter objects join this command's collection, and
				' ADO.NET refuses a parameter that another command's collection still holds, so
				' each call needs freshly built parameters.
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataSet 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					' Fill the DataSet. 
					Dim dsRecords As New clsDsiTempInventory

					daToFill.Fill(dsRecords, "iTempInventory")

					Return dsRecords

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetRecord: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Like GetRecord with parameters, but a parameter whose Value is a String produces a LIKE
	''' test; the caller supplies any '%' or '_' wildcards in the value itself, since none are added
	''' here.
	''' </summary>
	Friend Shared Function GetRecordLike( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDsiTempInventory

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				' Only the runtime type of Value decides the operator: "ab%" gives "[Col] LIKE
				' @Col", while 5, True or a Nothing value give "[Col] = @Col".
				If TypeOf (slParam.Value) Is String Then
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] LIKE " & slParam.ParameterName)
				Else
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataSet 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					' Fill the DataSet. 
					Dim dsRecords As New clsDsiTempInventory

					daToFill.Fill(dsRecords, "iTempInventory")

					Return dsRecords

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetRecord: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function


#End Region

#Region "Get methods returning a strongly typed DataRow (clsDbiTempInventory.clsDriTempInventory)"

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDriTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <returns>A clsDbiTempInventory.clsDriTempInventory object filled with data.</returns>
	Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction _
		) As clsDbiTempInventory.clsDriTempInventory

		' Stays Nothing when the query returns no rows, which is what the method then returns.
		Dim driFillInto As clsDbiTempInventory.clsDriTempInventory = Nothing

		Try

			Dim strSQL As String = "SELECT " & _
			  "[TempInventoryID], " & _
			  "[InventoryID], " & _
			  "[TempInventorySelected]" & _
			  " FROM [iTempInventory]"

			' Passing stTransaction attaches the command to the caller's transaction; SqlClient
			' requires this whenever the connection has a pending transaction, and Nothing is
			' accepted when there is none.
			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					' The typed table is disposed when this block ends, but Dispose does not
					' remove its rows, so the row returned below still carries its data and its
					' Table reference.
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						' Only the first row is kept; this query has no ORDER BY, so when several
						' rows come back, the server decides which one is first.
						If dtToFillFrom.Rows.Count > 0 Then
							' The cast relies on clsDtiTempInventory creating its rows as
							' clsDriTempInventory, which is how Fill's rows become the typed row.
							driFillInto = CType(dtToFillFrom.Rows(0), clsDbiTempInventory.clsDriTempInventory)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataRow: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

		' Returned after the Try so that both the found row and the no-row Nothing leave through
		' one exit.
		Return driFillInto

	End Function

	''' <summary>
	''' Same filter building as GetRecord with parameters, run inside the given transaction, and
	''' keeping only the first matching row or Nothing.
	''' </summary>
	Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDriTempInventory

		Dim driFillInto As clsDbiTempInventory.clsDriTempInventory = Nothing

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						If dtToFillFrom.Rows.Count > 0 Then
							driFillInto = CType(dtToFillFrom.Rows(0), clsDbiTempInventory.clsDriTempInventory)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataRow: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

		Return driFillInto

	End Function

	''' <summary>
	''' Combines the LIKE-for-strings filter of GetRecordLike with the first-row-or-Nothing result
	''' of GetDataRow.
	''' </summary>
	Friend Shared Function GetDataRowLike( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDriTempInventory

		Dim driFillInto As clsDbiTempInventory.clsDriTempInventory = Nothing

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				If TypeOf (slParam.Value) Is String Then
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] LIKE " & slParam.ParameterName)
				Else
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						If dtToFillFrom.Rows.Count > 0 Then
							driFillInto = CType(dtToFillFrom.Rows(0), clsDbiTempInventory.clsDriTempInventory)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataRow: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

		Return driFillInto

	End Function

#End Region

	''' <summary>
	''' Key-based counterpart of GetDataRow: one bigint parameter for TempInventoryID, executed in
	''' the given transaction, returning the first matching row or Nothing.
	''' </summary>
	Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal lngTempInventoryID As Int64 _
		) As clsDbiTempInventory.clsDriTempInventory

		Dim driFillInto As clsDbiTempInventory.clsDriTempInventory = Nothing

		Try

			Dim strSQL As String = "SELECT " & _
			  "[TempInventoryID], " & _
			  "[InventoryID], " & _
			  "[TempInventorySelected]" & _
			  " FROM [iTempInventory] WHERE " & _
			  "[TempInventoryID] = @TempInventoryID"

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						If dtToFillFrom.Rows.Count > 0 Then
							driFillInto = CType(dtToFillFrom.Rows(0), clsDbiTempInventory.clsDriTempInventory)
						End If

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataRow: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

		Return driFillInto

	End Function

#Region "Get methods returning a strongly typed DataTable (clsDbiTempInventory.clsDtiTempInventory)"

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDtiTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <returns>A clsDbiTempInventory.clsDtiTempInventory object filled with data.</returns>
	Friend Shared Function GetDataTable( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction _
		) As clsDbiTempInventory.clsDtiTempInventory

		' Reads every row of the table in the given transaction, with no filter and no ordering.
		Try

			Dim strSQL As String = "SELECT " & _
			  "[TempInventoryID], " & _
			  "[InventoryID], " & _
			  "[TempInventorySelected]" & _
			  " FROM [iTempInventory]"

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						' The table is returned from inside its Using, so it has been disposed by
						' the time the caller receives it, but its rows and typed columns remain
						' readable.
						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDtiTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <param name="strOrderBy">Specifies the sort expression.</param>
	''' <returns>A clsDbiTempInventory.clsDtiTempInventory object filled with data.</returns>
	''' <remarks>Use ORDER BY to sort in ascending or descending order. Use the optional keyword ASC to specify ascending order, DESC for descending.
	''' The default sort order is ascending. You can sort by more than one column in a list. Separate the names with commas.
	''' Sort Expression examples: "LastName DESC", "Region ASC, PostalCode"</remarks>
	Friend Shared Function GetDataTableSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction _
		) As clsDbiTempInventory.clsDtiTempInventory

		' Validation sits inside the Try, so a rejected sort expression reaches the caller as the
		' InnerException of the generic retrieval error.
		Try

			ValidateOrderBy(strOrderBy)

			' strOrderBy is appended verbatim; rxOrderBy is the only check on this text, so any
			' change to the regex changes what can reach the SQL.
			Dim strSQL As String = "SELECT " & _
			  "[TempInventoryID], " & _
			  "[InventoryID], " & _
			  "[TempInventorySelected]" & _
			  " FROM [iTempInventory]" & _
				" ORDER BY " & strOrderBy

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDtiTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <param name="aspParams">An array of SqlParameter objects.</param>
	''' <returns>A clsDbiTempInventory.clsDtiTempInventory object filled with data.</returns>
	Friend Shared Function GetDataTable( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDtiTempInventory

		' Equality filter from the parameters, run in the given transaction; for example
		' @TempInventoryID = 7 selects "WHERE [TempInventoryID] = @TempInventoryID", and no
		' parameters returns every row.
		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDtiTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <param name="strOrderBy">Specifies the sort expression.</param>
	''' <param name="aspParams">An array of SqlParameter objects.</param>
	''' <returns>A clsDbiTempInventory.clsDtiTempInventory object filled with data.</returns>
	''' <remarks>Use ORDER BY to sort in ascending or descending order. Use the optional keyword ASC to specify ascending order, DESC for descending.
	''' The default sort order is ascending. You can sort by more than one column in a list. Separate the names with commas.
	''' Sort Expression examples: "LastName DESC", "Region ASC, PostalCode"</remarks>
	Friend Shared Function GetDataTableSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDtiTempInventory

		' Filters like GetDataTable with parameters and then sorts; for example strOrderBy
		' "InventoryID DESC" with @TempInventorySelected = True gives "... WHERE
		' [TempInventorySelected] = @TempInventorySelected ORDER BY InventoryID DESC".
		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			' The WHERE clause is complete before ORDER BY is appended, because SQL requires that
			' order; validation still runs before any command is created, so a bad sort sends
			' nothing to the server.
			ValidateOrderBy(strOrderBy)

			strSQL &= " ORDER BY " & strOrderBy

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Returns a clsDbiTempInventory.clsDtiTempInventory object filled with the data taken from the table "iTempInventory".
	''' </summary>
	''' <param name="aspParams">An array of SqlParameter objects.</param>
	''' <returns>A clsDbiTempInventory.clsDtiTempInventory object filled with data.</returns>
	''' <remarks>The LIKE operator is used in a WHERE clause to search for a specified pattern in a column.
	''' There are two wildcards that are often used in conjunction with the LIKE operator:
	''' <list type="bullet"><item>The percent sign (%) represents zero, one, or multiple characters</item>
	''' <item>The underscore sign (_) represents one, single character</item></list></remarks>
	Friend Shared Function GetDataTableLike( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDtiTempInventory

		' LIKE variant of the parameterized GetDataTable; all conditions are still joined with
		' AND, so a row must satisfy every LIKE and equality test together.
		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				' The operator is chosen per parameter, so a single call can mix tests, for
				' example "[InventoryID] = @InventoryID AND [SomeText] LIKE @SomeText" when one
				' value is an integer and the other a string.
				If TypeOf (slParam.Value) Is String Then
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] LIKE " & slParam.ParameterName)
				Else
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

	Friend Shared Function GetDataTableLikeSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter _
		) As clsDbiTempInventory.clsDtiTempInventory

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

			For Each slParam As SqlParameter In aspParams
				If Not slParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & slParam.ParameterName)
				End If
				If TypeOf (slParam.Value) Is String Then
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] LIKE " & slParam.ParameterName)
				Else
					alstrWhere.Add("[" & slParam.ParameterName.Trim("@"c) & "] = " & slParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
			End If

			' Checked only after the filter loop, so a parameter name without '@' is reported
			' before a bad sort expression when both are wrong.
			ValidateOrderBy(strOrderBy)

			strSQL &= " ORDER BY " & strOrderBy

			Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				cmdToExecute.Parameters.AddRange(aspParams)

				' Create the DataAdapter & DataTable 
				Using daToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtToFillFrom As New clsDbiTempInventory.clsDtiTempInventory

						' Fill the DataTable. 
						daToFill.Fill(dtToFillFrom)

						' As in the other DataTable methods, the disposed table still holds the
						' filled, sorted rows that the caller receives.
						Return dtToFillFrom

					End Using

				End Using

			End Using

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException( _
			  "clsDbiTempInventory.GetDataTable: Error retrieving data from table """ & _
			  "iTempInventory" & _
			  """: " & _
			  ex.Message, ex)

		End Try

	End Function

#End Region

#End Region

End Class
