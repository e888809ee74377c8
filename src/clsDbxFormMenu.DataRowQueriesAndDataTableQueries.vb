' Reads rows from the xFormMenu table and returns either the first matching row as a
' clsDrxFormMenu or every matching row in a clsDtxFormMenu. Every query selects the same twelve
' columns. The filtered variants build their WHERE clause from the names of the SqlParameter
' objects passed in, so each name, minus its leading '@', must be a column of xFormMenu. The Like
' variants compare string-valued parameters with LIKE and all others with =. The Sort variants
' pass the caller's ordering text through BuildOrderBy, which rebuilds it from astrSortColumns and
' ASC/DESC only. Each call opens and disposes its own connection from gConnectionString, and any
' failure other than a thread abort is rethrown as an ApplicationException that keeps the original
' as its inner exception.
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbxFormMenu

	#Region " Read Data "
	
	''' <summary>
	''' Returns the first row of an unfiltered select, or Nothing when the table is empty. The query
	''' has no ORDER BY, so which row comes first is left to the server.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDrxFormMenu
		Dim drxReturn As clsDrxFormMenu = Nothing
		Try
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"
			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					Using daTable As New SqlDataAdapter(cmdDb)
						Using dtxTable As New clsDtxFormMenu
							'Read appropriate record(s)
							daTable.Fill(dtxTable)
							' The cast assumes clsDtxFormMenu produces clsDrxFormMenu rows. Only
							' row 0 is kept, even when more rows were read.
							If dtxTable.Rows.Count > 0 Then drxReturn = DirectCast(dtxTable.Rows(0), clsDrxFormMenu)
						End Using
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			' Every other failure, including the ApplicationException thrown by the parameter
			' checks in the sibling methods, is wrapped again here with the table name added and
			' the original kept as InnerException.
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return drxReturn
	End Function
	
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxFormMenu
		Dim drxReturn As clsDrxFormMenu = Nothing
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				' The name check runs before any connection is opened, so a bad name costs no
				' round trip. The exception it raises is then caught and wrapped by the Catch
				' below.
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				' The column name is taken directly from the parameter name. Trim removes '@' from
				' both ends, so "@FormMenuID" becomes [FormMenuID]. A name that is not a column
				' makes the server reject the query.
				astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
			Next
			' Conditions are joined with AND, so a row must satisfy every parameter to match.
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					' The caller's parameter objects are attached as they are. Their names are the
					' placeholders written into strSQL above, and their values are sent separately
					' from the SQL text.
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						Using dtxTable As New clsDtxFormMenu
							'Read appropriate record(s)
							daTable.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then drxReturn = DirectCast(dtxTable.Rows(0), clsDrxFormMenu)
						End Using
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return drxReturn
	End Function
	
	''' <summary>
	''' Same as the parameter overload of GetDataRow, except that string values are matched with
	''' LIKE.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxFormMenu
		Dim drxReturn As clsDrxFormMenu = Nothing
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				' The branch depends on the runtime type of Value, not on the parameter's declared
				' SqlDbType. The caller supplies any % or _ wildcards. For example, @FormMenuName
				' = "Rep%" gives "[FormMenuName] LIKE @FormMenuName", while a Guid for
				' @PrivilegeID still gives "=". A string without wildcards behaves like equality.
				If TypeOf (spmCurrent.Value) Is String Then
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] LIKE " & spmCurrent.ParameterName)
				Else
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
				End If
			Next
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						Using dtxTable As New clsDtxFormMenu
							'Read appropriate record(s)
							daTable.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then drxReturn = DirectCast(dtxTable.Rows(0), clsDrxFormMenu)
						End Using
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return drxReturn
	End Function
	
	''' <summary>
	''' Looks up a row by its FormMenuID and returns Nothing when no row has that Guid.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidFormMenuID As Guid) As clsDrxFormMenu
		Dim drxReturn As clsDrxFormMenu = Nothing
		Try
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu] " & _
				"WHERE [FormMenuID] = @FormMenuID"
			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					' AddWithValue infers the SQL type from the Guid, so the value is sent as
					' uniqueidentifier.
					cmdDb.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
					Using daTable As New SqlDataAdapter(cmdDb)
						Using dtxTable As New clsDtxFormMenu
							'Read appropriate record(s)
							daTable.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then drxReturn = DirectCast(dtxTable.Rows(0), clsDrxFormMenu)
						End Using
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return drxReturn
	End Function
	
	''' <summary>
	''' Returns every row of the table. When there are no rows, it returns an empty clsDtxFormMenu
	''' rather than Nothing.
	''' </summary>
	Friend Shared Function GetDataTable() As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"
			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					Using daTable As New SqlDataAdapter(cmdDb)
						' The table is not placed in a Using block because it is handed back, and
						' disposing it becomes the caller's job. If Fill throws, the exception is
						' wrapped below and nothing is returned.
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' Returns all rows in the order described by strOrderBy, for example "FormMenuOrder,
	''' FormMenuChildOrder DESC".
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			' BuildOrderBy runs while the string is being built. An invalid sort expression
			' therefore throws before any connection is opened, and the Catch below rewraps it
			' with the GetDataTable prefix.
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu] ORDER BY " & BuildOrderBy(strOrderBy)
			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' Table form of the equality filter. Conditions are built from parameter names exactly as in
	''' the GetDataRow overload, and every matching row is returned.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
			Next
			' Without parameters there is no WHERE clause, and every row is returned.
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' Combines the equality filter with validated ordering.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
			Next
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")
			' ORDER BY is appended after the WHERE clause because SQL requires that order.
			' Appending it before the filter loop would produce invalid SQL whenever parameters
			' are given.
			strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' Table form of the LIKE filter. String-valued parameters use LIKE and all others use =.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				' As in GetDataRowLike, the operator is chosen from the runtime type of each
				' parameter's Value.
				If TypeOf (spmCurrent.Value) Is String Then
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] LIKE " & spmCurrent.ParameterName)
				Else
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
				End If
			Next
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' LIKE filter followed by validated ordering, combining GetDataTableLike and GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim astrParameters As New List(Of String)
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu]"

			For Each spmCurrent In aspParams
				If Not spmCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmCurrent.ParameterName)
				If TypeOf (spmCurrent.Value) Is String Then
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] LIKE " & spmCurrent.ParameterName)
				Else
					astrParameters.Add("[" & spmCurrent.ParameterName.Trim("@"c) & "] = " & spmCurrent.ParameterName)
				End If
			Next
			If astrParameters.Count > 0 Then strSQL += " WHERE " & Join(astrParameters.ToArray, " AND ")
			' This also comes after the WHERE clause. For example, @FormMenuName = "%Report%" with
			' strOrderBy "FormMenuOrder desc" ends in "WHERE [FormMenuName] LIKE @FormMenuName
			' ORDER BY [FormMenuOrder] DESC".
			strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddRange(aspParams)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	''' <summary>
	''' Returns a table holding the rows whose FormMenuID equals the given Guid. The table is empty
	''' when nothing matches.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal guidFormMenuID As Guid) As clsDtxFormMenu
		Dim dtxReturn As clsDtxFormMenu
		Try
			Dim strSQL As String = "SELECT " & _
				"[FormMenuID], " & _
				"[FormMenuName], " & _
				"[FormMenuParent], " & _
				"[FormMenuParentEnable], " & _
				"[FormMenuParentVisible], " & _
				"[FormMenuChild], " & _
				"[FormMenuChildEnable], " & _
				"[FormMenuChildVisible], " & _
				"[PrivilegeID], " & _
				"[FormMenuIsActive], " & _
				"[FormMenuOrder], " & _
				"[FormMenuChildOrder] " & _
				"FROM [xFormMenu] " & _
				"WHERE [FormMenuID] = @FormMenuID"
			Using cxnDb As New SqlConnection(gConnectionString)
				cxnDb.Open()
				Using cmdDb As New SqlCommand(strSQL, cxnDb)
					cmdDb.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
					Using daTable As New SqlDataAdapter(cmdDb)
						dtxReturn = New clsDtxFormMenu
						daTable.Fill(dtxReturn)
					End Using
				End Using
				cxnDb.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			'No need to do anything - just throw the error up the line.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
		End Try
		Return dtxReturn
	End Function
	
	#End Region

	''' <summary>
	''' These are the only column names BuildOrderBy accepts. The names written into ORDER BY are
	''' taken from this array, so they always have its spelling and casing.
	''' </summary>
	Private Shared ReadOnly astrSortColumns() As String = {"FormMenuID", "FormMenuName", "FormMenuParent", "FormMenuParentEnable", "FormMenuParentVisible", "FormMenuChild", "FormMenuChildEnable", "FormMenuChildVisible", "PrivilegeID", "FormMenuIsActive", "FormMenuOrder", "FormMenuChildOrder"}

	''' <summary>
	''' Turns caller text into an ORDER BY list. For example, "formmenuorder desc,
	''' [FormMenuChildOrder]" becomes "[FormMenuOrder] DESC, [FormMenuChildOrder]". An empty string
	''' splits into one empty part with no words, so it throws. A Nothing argument fails at Split,
	''' and the caller's Catch wraps that error.
	''' </summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
		Dim astrItems As New List(Of String)
		For Each strPart As String In strOrderBy.Split(","c)
			' Splitting on spaces and tabs with empty entries removed means "FormMenuOrder
			' DESC" yields exactly two words. Each part may hold only a column and an optional
			' direction.
			Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			' Zero words, as in "a,,b", or three or more words, as in "FormMenuOrder DESC X", are
			' rejected here.
			If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strPart)
			Dim strColumn As String = astrWords(0)
			' Removes one pair of surrounding brackets, so "[PrivilegeID]" is checked as
			' PrivilegeID. "[]" becomes empty, finds no match, and throws below.
			If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
			' The comparison ignores case. The matched array entry, not the caller's text, is what
			' goes into the output.
			Dim strMatch As String = Array.Find(astrSortColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
			' The error message shows the word as the caller wrote it, brackets included.
			If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrWords(0))
			' With no direction word, nothing is appended and the server's default ascending order
			' applies.
			Dim strDirection As String = ""
			If astrWords.Length = 2 Then
				' Only ASC and DESC are accepted, in any letter case. They are written back in
				' upper case.
				If String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " ASC"
				ElseIf String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " DESC"
				Else
					Throw New ApplicationException("Invalid sort direction: " & astrWords(1))
				End If
			End If
			' Every output item is built from an astrSortColumns entry and a fixed keyword. No
			' caller text reaches the SQL as written.
			astrItems.Add("[" & strMatch & "]" & strDirection)
		Next
		' Items keep the caller's order, so the first column listed is the primary sort key.
		Return Join(astrItems.ToArray, ", ")
	End Function


End Class
