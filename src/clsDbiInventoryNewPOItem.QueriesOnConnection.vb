' Read-only query helpers for the iInventoryNewPOItem table that run on a SqlConnection the caller
' supplies and owns; it is never opened, closed or disposed here. Every method selects the same
' six columns. Some add a WHERE clause built from SqlParameter names or an ID, and some add an
' ORDER BY that GetOrderByClause checks against astrSortColumns. The results are filled through a
' SqlDataAdapter into a typed row, table or dataset. Any failure other than a thread abort is
' rethrown as an ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

	#Region " Data Retrieval Functions "

		#Region " Datarow Retrieval "

			''' <summary>
			''' Unfiltered single-row read: fills the whole table and hands back whichever row the
			''' server returns first, since no ORDER BY is sent; an empty table yields Nothing.
			''' </summary>
			Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection _
			) As clsDriInventoryNewPOItem

				' Remains Nothing when the query finds no rows, which is how every GetDataRow
				' variant reports "not found" instead of throwing.
				Dim driReturn As clsDriInventoryNewPOItem = Nothing

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					' The Using block disposes the command and adapter even when Fill throws; the
					' connection is left alone because the caller owns it.
					Using cmdSelect As New SqlCommand(strSQL, scConnection), _
						daSelect As New SqlDataAdapter(cmdSelect)

						' Create the Data Table
						Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem
							' SqlDataAdapter.Fill opens a closed connection and closes it again
							' afterwards, but leaves an already open connection open, so callers
							' may pass either.
							daSelect.Fill(dtiInventoryNewPOItem) 'Fill the data table
							If (dtiInventoryNewPOItem.Rows.Count > 0) Then
								' This works only if the typed table creates
								' clsDriInventoryNewPOItem rows; any other row type raises
								' InvalidCastException, which the general catch below wraps.
								driReturn = DirectCast(dtiInventoryNewPOItem.Rows(0), clsDriInventoryNewPOItem)
							End If
						End Using 'dtiInventoryNewPOItem

					End Using 'cmdSelect, daSelect

				Catch exThread As Threading.ThreadAbortException
					' A thread abort is rethrown as it is, so callers still see a
					' ThreadAbortException rather than one wrapped in ApplicationException.
					Throw
				Catch ex As Exception
					' The message names the table and repeats the inner message; the original
					' exception stays available as InnerException.
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

				Return driReturn

			End Function

			Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDriInventoryNewPOItem

				Dim driReturn As clsDriInventoryNewPOItem = Nothing

				Try

					' Create the column only WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						' The parameter name is used both as the SQL placeholder and as the source
						' of the column name, so it must begin with '@'. This exception sits
						' inside the Try, so it reaches the caller wrapped in
						' ApplicationException.
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						' Trim removes every leading and trailing '@', so "@@NewPONo" also maps to
						' [NewPONo]; a name that matches no column is rejected by the server when
						' Fill runs.
						lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColumnWhere
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						' VB's Join turns ["[A] = @A", "[B] = @B"] into "[A] = @A AND [B] = @B".
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If

					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						' The caller's own SqlParameter objects are attached to this command.
						' ADO.NET will not add a parameter that another collection already holds,
						' so reusing the same instances on a later call can fail.
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem
								daSelect.Fill(dtiInventoryNewPOItem) 'Fill the data table
								If (dtiInventoryNewPOItem.Rows.Count > 0) Then
									driReturn = DirectCast(dtiInventoryNewPOItem.Rows(0), clsDriInventoryNewPOItem)
								End If
							End Using 'dtiInventoryNewPOItem
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

				Return driReturn

			End Function

			Friend Shared Function GetDataRowLike( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDriInventoryNewPOItem

				Dim driReturn As clsDriInventoryNewPOItem = Nothing

				Try

					' Create the column mixed WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						' The check looks at the runtime type of Value, so a Nothing or DBNull
						' value takes the equality branch.
						If TypeOf prm.Value Is String Then
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName) '*** FillMethodColWhereLike_Text
						Else
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColWhereLike_NonText
						End If
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If

					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem
								daSelect.Fill(dtiInventoryNewPOItem) 'Fill the data table
								If (dtiInventoryNewPOItem.Rows.Count > 0) Then
									driReturn = DirectCast(dtiInventoryNewPOItem.Rows(0), clsDriInventoryNewPOItem)
								End If
							End Using 'dtiInventoryNewPOItem
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

				Return driReturn

			End Function

			''' <summary>
			''' Lookup by ID. AddWithValue infers an Int parameter from the Integer argument, and an
			''' ID with no matching row returns Nothing.
			''' </summary>
			Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal intInventoryNewPOItemID As Integer _
			) As clsDriInventoryNewPOItem

				Dim driReturn As clsDriInventoryNewPOItem = Nothing

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem] " & _
						"WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"
					Using cmdSelect As New SqlCommand(strSQL, scConnection)

						' Add parameters to the Command
						cmdSelect.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

						' Create the data adapter
						Using daSelect As New SqlDataAdapter(cmdSelect)

							' Create the data table
							Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem
								daSelect.Fill(dtiInventoryNewPOItem) 'Fill the data table
								If (dtiInventoryNewPOItem.Rows.Count > 0) Then
									driReturn = DirectCast(dtiInventoryNewPOItem.Rows(0), clsDriInventoryNewPOItem)
								End If
							End Using 'dtiInventoryNewPOItem

						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

				Return driReturn

			End Function

		#End Region 'Datarow Retrieval

		#Region " Typed DataTable - Data Retrieval "

			''' <summary>
			''' Returns every row in a new typed table that the caller then owns; on success the
			''' result is never Nothing, and a table with no rows gives an empty result.
			''' </summary>
			Friend Shared Function GetDataTable( _
				ByVal scConnection As SqlConnection _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					Using cmdSelect As New SqlCommand(strSQL, scConnection), _
						daSelect As New SqlDataAdapter(cmdSelect)

						' Create the Data Table
						GetDataTable = New clsDtiInventoryNewPOItem
						' The function name acts as the return variable and is passed straight to
						' Fill, so the populated table is what comes back.
						daSelect.Fill(GetDataTable)

					End Using 'cmdSelect, daSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function


			''' <summary>
			''' Same as the unfiltered GetDataTable plus a checked ORDER BY. Because
			''' GetOrderByClause runs inside the Try, a bad sort string reaches the caller as
			''' ApplicationException with the ArgumentException inside it.
			''' </summary>
			Friend Shared Function GetDataTableSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]" & _
						" ORDER BY " & GetOrderByClause(strOrderBy)
					Using cmdSelect As New SqlCommand(strSQL, scConnection), _
						daSelect As New SqlDataAdapter(cmdSelect)

						' Create the Data Table
						GetDataTableSort = New clsDtiInventoryNewPOItem
						daSelect.Fill(GetDataTableSort)

					End Using 'cmdSelect, daSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			''' <summary>
			''' Table counterpart of the exact-match GetDataRow: the same '@' rule and WHERE
			''' construction, but all matching rows are returned.
			''' </summary>
			Friend Shared Function GetDataTable( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the column only WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColumnWhere
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If

					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							GetDataTable = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTable)
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			''' <summary>
			''' Exact-match filter followed by a checked sort; both parts are built before the
			''' command exists, so a malformed sort string fails before any database call.
			''' </summary>
			Friend Shared Function GetDataTableSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the column only WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColumnWhere
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If
					' ORDER BY must follow WHERE in T-SQL, so it is appended only after the
					' optional WHERE clause.
					strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							GetDataTableSort = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTableSort)
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			''' <summary>
			''' Table counterpart of GetDataRowLike, returning every row that matches the mixed
			''' LIKE/equality filter.
			''' </summary>
			Friend Shared Function GetDataTableLike( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the column mixed WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						If TypeOf prm.Value Is String Then
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName) '*** FillMethodColWhereLike_Text
						Else
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColWhereLike_NonText
						End If
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If

					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							GetDataTableLike = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTableLike)
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			Friend Shared Function GetDataTableLikeSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the column mixed WHERE statement
					Dim lstWhere As New List(Of String)
					For Each prm As SqlParameter In aspParams
						If Not prm.ParameterName.StartsWith("@") Then
							Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							prm.ParameterName)
						End If
						If TypeOf prm.Value Is String Then
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName) '*** FillMethodColWhereLike_Text
						Else
							lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName) '*** FillMethodColWhereLike_NonText
						End If
					Next 'prm
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					If (lstWhere.Count > 0) Then
						strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ") '*** FillMethodAndWhereSearch
					End If
					strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
					' Create the data adapter and add parameters
					Using cmdSelect As New SqlCommand(strSQL, scConnection)
						cmdSelect.Parameters.AddRange(aspParams)
						Using daSelect As New SqlDataAdapter(cmdSelect)
							GetDataTableLikeSort = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTableLikeSort)
						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			''' <summary>
			''' Returns a table holding zero or one row for the given ID, which lets callers bind
			''' the result in table form instead of receiving Nothing.
			''' </summary>
			Friend Shared Function GetDataTable( _
				ByVal scConnection As SqlConnection, _
				ByVal intInventoryNewPOItemID As Integer _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem] " & _
						"WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"
					Using cmdSelect As New SqlCommand(strSQL, scConnection)

						' Add parameters to the Command
						cmdSelect.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

						' Create the data adapter
						Using daSelect As New SqlDataAdapter(cmdSelect)

							' Create the data table
							GetDataTable = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTable)

						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

			''' <summary>
			''' The ID filter limits the result to matching rows, and the validated ORDER BY only
			''' decides their order.
			''' </summary>
			Friend Shared Function GetDataTableSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal intInventoryNewPOItemID As Integer _
			) As clsDtiInventoryNewPOItem

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem] " & _
						"WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID" & _
						" ORDER BY " & GetOrderByClause(strOrderBy)
					Using cmdSelect As New SqlCommand(strSQL, scConnection)

						' Add parameters to the Command
						cmdSelect.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

						' Create the data adapter
						Using daSelect As New SqlDataAdapter(cmdSelect)

							' Create the data table
							GetDataTableSort = New clsDtiInventoryNewPOItem
							daSelect.Fill(GetDataTableSort)

						End Using 'daSelect
					End Using 'cmdSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

		#End Region 'Typed DataTable - Data Retrieval

		#Region " DataSet Retrieval "

			''' <summary>
			''' Fills the typed dataset under the source table name "iInventoryNewPOItem"; Fill uses
			''' an existing DataTable with that name in the dataset or creates a new one if none
			''' exists.
			''' </summary>
			Friend Shared Function GetDataSet( _
				ByVal scConnection As SqlConnection _
			) As clsDsiInventoryNewPOItem

				Try

					' Create the SqlCommand and SqlDataAdapter
					Dim strSQL As String = _
						"SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
						"[NewPONo], [NewPOItemNo] " & _
						"FROM [iInventoryNewPOItem]"
					Using cmdSelect As New SqlCommand(strSQL, scConnection), _
						daSelect As New SqlDataAdapter(cmdSelect)

						' Create the DataSet
						GetDataSet = New clsDsiInventoryNewPOItem
						' The table name must match the name the typed dataset uses for this
						' table; otherwise Fill adds a separate untyped table to the dataset.
						daSelect.Fill(GetDataSet, "iInventoryNewPOItem")

					End Using 'cmdSelect, daSelect

				Catch exThread As Threading.ThreadAbortException
					Throw
				Catch ex As Exception
					Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)
				End Try

			End Function

		#End Region 'DataSet Retrieval

	#End Region 'Data Retrieval Functions

	''' <summary>
	''' Allowed sort columns, matching the SELECT list one for one; a column added to the queries
	''' must also be added here before callers can sort on it.
	''' </summary>
	Private Shared ReadOnly astrSortColumns() As String = { _
		"InventoryNewPOItemID", "InventoryNewPOItemDate", "InventoryNewPOItemUserName", "InventoryNewPOItemQty", _
		"NewPONo", "NewPOItemNo"}

	''' <summary>
	''' Turns a caller's sort text into a checked ORDER BY body. Each comma-separated item must be a
	''' known column, optionally in brackets, optionally followed by ASC or DESC. Example: "newpono
	''' desc, [InventoryNewPOItemDate]" becomes "[NewPONo] DESC, [InventoryNewPOItemDate]".
	''' </summary>
	Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
		If strOrderBy Is Nothing Then
			Throw New ArgumentNullException("strOrderBy")
		End If
		Dim lstOrder As New List(Of String)
		' Empty items are not skipped: "", "NewPONo," or "A,,B" each produce an item with no
		' parts, which the length check below rejects.
		For Each strItem As String In strOrderBy.Split(","c)
			' Runs of spaces or tabs count as one separator, so "NewPONo   DESC" gives two parts,
			' while "NewPONo DESC extra" gives three and is rejected.
			Dim astrParts() As String = strItem.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
				Throw New ArgumentException("Invalid sort expression: " & strItem, "strOrderBy")
			End If
			Dim strColumn As String = astrParts(0)
			' Removes a single pair of enclosing brackets, so "[NewPONo]" becomes "NewPONo"; "[]"
			' becomes an empty name, which then fails the lookup.
			If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
				strColumn = strColumn.Substring(1, strColumn.Length - 2)
			End If
			' The match ignores case, but strMatch keeps the spelling from astrSortColumns, so the
			' SQL always uses that canonical spelling no matter how the caller typed it.
			Dim strMatch As String = Array.Find(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
			If strMatch Is Nothing Then
				Throw New ArgumentException("Invalid sort column: " & astrParts(0), "strOrderBy")
			End If
			' With no direction given, nothing is appended and SQL Server's default ascending
			' order applies.
			Dim strDirection As String = ""
			If astrParts.Length = 2 Then
				If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " ASC"
				ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " DESC"
				Else
					Throw New ArgumentException("Invalid sort direction: " & astrParts(1), "strOrderBy")
				End If
			End If
			' Only the whitelisted name and a fixed ASC or DESC reach the SQL text; the caller's
			' own text is never copied in.
			lstOrder.Add("[" & strMatch & "]" & strDirection)
		Next 'strItem
		' Items keep the caller's order, which gives their sort priority in the ORDER BY.
		Return Join(lstOrder.ToArray, ", ")
	End Function

End Class
