' Reads rows of the iInventoryNewItem table into typed DataTable or DataSet objects. Each method
' opens its own connection from gConnectionString, runs one SELECT of the same eight columns,
' fills a new container and returns it. Filters come in three forms: a single InventoryNewItemID
' value, a caller-built SqlParameter array whose names also name the columns, or no filter at all.
' The Like variants test String values with LIKE and all other values with equality. The Sort
' variants pass the caller's sort text through GetOrderByClause, which accepts only the eight
' listed columns and ASC or DESC. Every failure except a thread abort is rethrown as an
' ApplicationException that wraps the original error.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Threading

Partial Friend NotInheritable Class clsDbiInventoryNewItem

#Region " Methods "

#Region " Select Methods "

	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

		Dim dtiInventoryNewItem As clsDtiInventoryNewItem

		Try

			' Populate Parameter List
			Dim larwhere As New List(Of String)
			Dim spThis As SqlParameter
			' All methods select these eight columns in this order, and they are the same names
			' GetOrderByClause accepts for sorting.
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
			For Each spThis In aspParams

				' The parameter name, minus its '@', is written into the WHERE text as the column
				' name, so a name without the prefix is refused before any SQL is built.
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If

				' Nothing and DBNull.Value are not Strings, so they take the equality branch; only
				' String values get LIKE.
				If TypeOf (spThis.Value) Is String Then
					' Trim("@"c) strips '@' from both ends of the name, so
					' "@InventoryNewItemDescription" becomes the column
					' [InventoryNewItemDescription] and stays bound to the parameter of the same
					' name.
					larwhere.Add(String.Format("[{0}] LIKE {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				Else
					larwhere.Add(String.Format("[{0}] = {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				End If
			Next

			' Add Parameter List to SQL
			If larwhere.Count > 0 Then
				' Terms are joined with AND, so a row must satisfy every parameter to be returned.
				strSQL += " WHERE " + String.Join(" AND ", larwhere.ToArray)
			End If
			' GetOrderByClause checks the sort text and rebuilds it. An empty, Nothing or invalid
			' value throws inside this Try, and the catch below wraps it.
			strSQL += " ORDER BY " & GetOrderByClause(strOrderBy)

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				' The connection is opened explicitly, so Fill leaves it open. If Fill throws
				' before Close runs, the Using block still closes it.
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					' The caller's own SqlParameter objects are attached here, so their names must
					' match those written into the WHERE text. ADO.NET lets a parameter belong to
					' only one parameter collection, so a parameter still held by another command
					' fails at this point.
					cmThis.Parameters.AddRange(aspParams)
					Using daThis As New SqlDataAdapter(cmThis)
						dtiInventoryNewItem = New clsDtiInventoryNewItem
						' Fill loads rows straight into the typed table; when nothing matches, the
						' table comes back empty rather than Nothing.
						daThis.Fill(dtiInventoryNewItem)
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			' A thread abort is rethrown as is, so the general handler below does not wrap it in
			' an ApplicationException.
			Throw

		Catch exThis As Exception
			' The original exception is kept as the inner exception, so its type and stack survive
			' the rewrap.
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		' Reached only when Fill completed, so the variable has always been assigned here.
		Return dtiInventoryNewItem

	End Function

    ''' <summary>
    ''' Returns the row whose InventoryNewItemID equals the argument, or an empty table when no row
    ''' matches.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem

        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try

            ' Build Select Statement
            Const strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Get records from database
            Using cnThis As New SqlConnection(gConnectionString)
                cnThis.Open()
                Using cmThis As New SqlCommand(strSQL, cnThis)
                    ' AddWithValue infers the SQL type from the Long argument, so the value is
                    ' sent as bigint.
                    cmThis.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
                    Using daThis As New SqlDataAdapter(cmThis)
                        dtiInventoryNewItem = New clsDtiInventoryNewItem
                        daThis.Fill(dtiInventoryNewItem)
                    End Using
                End Using
                cnThis.Close()
            End Using

        Catch exThis As ThreadAbortException
            Throw

        Catch exThis As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

        End Try

        Return dtiInventoryNewItem

    End Function

	''' <summary>
	''' Runs the same lookup as GetDataTable(Long) with a validated ORDER BY appended. The order
	''' matters only if more than one row carries the ID.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem

		Dim dtiInventoryNewItem As clsDtiInventoryNewItem

		Try

			' Build Select Statement
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID ORDER BY " & GetOrderByClause(strOrderBy)

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
					Using daThis As New SqlDataAdapter(cmThis)
						dtiInventoryNewItem = New clsDtiInventoryNewItem
						daThis.Fill(dtiInventoryNewItem)
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dtiInventoryNewItem

	End Function

    ''' <summary>
    ''' Loads the whole table, unfiltered and unsorted, into a new typed DataSet.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryNewItem

        Dim dsiInventoryNewItem As clsDsiInventoryNewItem

        Try

            ' Build Select Statement
            Const strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Get records from database
            Using cnThis As New SqlConnection(gConnectionString)
                cnThis.Open()
                Using cmThis As New SqlCommand(strSQL, cnThis)
                    Using daThis As New SqlDataAdapter(cmThis)
                        dsiInventoryNewItem = New clsDsiInventoryNewItem
                        ' Rows go into the DataSet table named iInventoryNewItem. Every DataSet
                        ' method here uses that name, so callers always read the rows from the
                        ' same table.
                        daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
                    End Using
                End Using
                cnThis.Close()
            End Using

        Catch exThis As ThreadAbortException
            Throw

        Catch exThis As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

        End Try

        Return dsiInventoryNewItem

    End Function

    ''' <summary>
    ''' Returns the whole table sorted by strOrderBy. The sort text must pass GetOrderByClause or
    ''' the call throws.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryNewItem

        Dim dsiInventoryNewItem As clsDsiInventoryNewItem

        Try

            ' Build Select Statement
            Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] ORDER BY " & GetOrderByClause(strOrderBy)

            ' Get records from database
            Using cnThis As New SqlConnection(gConnectionString)
                cnThis.Open()
                Using cmThis As New SqlCommand(strSQL, cnThis)
                    Using daThis As New SqlDataAdapter(cmThis)
                        dsiInventoryNewItem = New clsDsiInventoryNewItem
                        daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
                    End Using
                End Using
                cnThis.Close()
            End Using

        Catch exThis As ThreadAbortException
            Throw

        Catch exThis As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

        End Try

        Return dsiInventoryNewItem

    End Function

	''' <summary>
	''' Exact-match filter: unlike the Like variants, every parameter, strings included, becomes an
	''' equality test.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Populate Parameter List
			Dim larwhere As New List(Of String)
			Dim spThis As SqlParameter
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
			For Each spThis In aspParams

				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If

				' A String value such as "AB%" is compared literally here, so the % does not act
				' as a wildcard.
				larwhere.Add(String.Format("[{0}] = {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
			Next

			' Add Parameter List to SQL
			If larwhere.Count > 0 Then
				' With an empty parameter array the WHERE clause is left off and every row is
				' returned.
				strSQL += " WHERE " + String.Join(" AND ", larwhere.ToArray)
			End If

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddRange(aspParams)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

	''' <summary>
	''' Applies the same exact-match filter as GetDataSet(ParamArray), then sorts by the validated
	''' strOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Populate Parameter List
			Dim larwhere As New List(Of String)
			Dim spThis As SqlParameter
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
			For Each spThis In aspParams

				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If

				larwhere.Add(String.Format("[{0}] = {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
			Next

			' Add Parameter List to SQL
			If larwhere.Count > 0 Then
				strSQL += " WHERE " + String.Join(" AND ", larwhere.ToArray)
			End If
			' Appended after the WHERE text because ORDER BY must follow the filter in the
			' statement.
			strSQL += " ORDER BY " & GetOrderByClause(strOrderBy)

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddRange(aspParams)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

	''' <summary>
	''' DataSet form of the LIKE filtering, with no sort, so rows come back in whatever order the
	''' server returns them.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Populate Parameter List
			Dim larwhere As New List(Of String)
			Dim spThis As SqlParameter
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
			For Each spThis In aspParams

				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If

				' The same rule as the other Like variants: only String values use LIKE, and all
				' other values, including Nothing, use equality.
				If TypeOf (spThis.Value) Is String Then
					larwhere.Add(String.Format("[{0}] LIKE {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				Else
					larwhere.Add(String.Format("[{0}] = {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				End If
			Next

			' Add Parameter List to SQL
			If larwhere.Count > 0 Then
				strSQL += " WHERE " + String.Join(" AND ", larwhere.ToArray)
			End If

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddRange(aspParams)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

	''' <summary>
	''' DataSet form of GetDataTableLikeSort: LIKE for String values, equality otherwise, then the
	''' validated sort.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Populate Parameter List
			Dim larwhere As New List(Of String)
			Dim spThis As SqlParameter
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
			For Each spThis In aspParams

				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If

				If TypeOf (spThis.Value) Is String Then
					larwhere.Add(String.Format("[{0}] LIKE {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				Else
					larwhere.Add(String.Format("[{0}] = {1}", spThis.ParameterName.Trim("@"c), spThis.ParameterName))
				End If
			Next

			' Add Parameter List to SQL
			If larwhere.Count > 0 Then
				strSQL += " WHERE " + String.Join(" AND ", larwhere.ToArray)
			End If
			' The sort is added only after the filter is complete, so the statement order stays
			' SELECT, WHERE, ORDER BY.
			strSQL += " ORDER BY " & GetOrderByClause(strOrderBy)

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddRange(aspParams)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

    ''' <summary>
    ''' Single-ID lookup into a DataSet. An unknown ID yields an empty iInventoryNewItem table, not
    ''' an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem

        Dim dsiInventoryNewItem As clsDsiInventoryNewItem

        Try

            ' Build Select Statement
            Const strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Get records from database
            Using cnThis As New SqlConnection(gConnectionString)
                cnThis.Open()
                Using cmThis As New SqlCommand(strSQL, cnThis)
                    cmThis.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
                    Using daThis As New SqlDataAdapter(cmThis)
                        dsiInventoryNewItem = New clsDsiInventoryNewItem
                        daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
                    End Using
                End Using
                cnThis.Close()
            End Using

        Catch exThis As ThreadAbortException
            Throw

        Catch exThis As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

        End Try

        Return dsiInventoryNewItem

    End Function

	''' <summary>
	''' Single-ID lookup into a DataSet with a validated sort appended.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Build Select Statement
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID ORDER BY " & GetOrderByClause(strOrderBy)

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

	''' <summary>
	''' Runs the same query as GetDataSet(Long); only the error message prefix differs, naming
	''' GetRecord.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem

		Dim dsiInventoryNewItem As clsDsiInventoryNewItem

		Try

			' Build Select Statement
			Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"

			' Get records from database
			Using cnThis As New SqlConnection(gConnectionString)
				cnThis.Open()
				Using cmThis As New SqlCommand(strSQL, cnThis)
					cmThis.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
					Using daThis As New SqlDataAdapter(cmThis)
						dsiInventoryNewItem = New clsDsiInventoryNewItem
						daThis.Fill(dsiInventoryNewItem, "iInventoryNewItem")
					End Using
				End Using
				cnThis.Close()
			End Using

		Catch exThis As ThreadAbortException
			Throw

		Catch exThis As Exception
			Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & exThis.Message, exThis)

		End Try

		Return dsiInventoryNewItem

	End Function

	''' <summary>
	''' Turns caller sort text into a safe ORDER BY list: each comma-separated term must name one of
	''' the eight columns, optionally followed by ASC or DESC. Any other input throws an
	''' ApplicationException. The returned text is rebuilt only from the whitelist spellings and the
	''' two direction keywords.
	''' </summary>
	Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

		Dim astrColumns() As String = {"InventoryNewItemID", "InventoryNewItemDate", "InventoryNewItemUserName", "InventoryNewItemItemNo", "InventoryNewItemAltItemNo", "InventoryNewItemDescription", "InventoryNewItemCostPrice", "InventoryNewItemSalePrice"}
		Dim larTerms As New List(Of String)

		' A trailing or doubled comma yields an empty term, which has no parts and is rejected
		' below; an empty strOrderBy is rejected the same way.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Any run of spaces, tabs or line breaks separates the column from its direction, and
			' extra whitespace around either is ignored.
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' Three or more words in one term, such as "InventoryNewItemDate DESC X", are
			' rejected.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			End If

			Dim strColumn As String = astrParts(0)
			' Brackets are removed, so "[InventoryNewItemDate]" and "InventoryNewItemDate" match
			' alike. A bare "[]" is left as is and fails the lookup below.
			If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then
				strColumn = strColumn.Substring(1, strColumn.Length - 2)
			End If

			Dim strMatch As String = Nothing
			For Each strName As String In astrColumns
				' Case is ignored when matching, but the whitelist spelling is what goes into the
				' SQL, so the caller's text never reaches the query.
				If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then
					strMatch = strName
					Exit For
				End If
			Next
			If strMatch Is Nothing Then
				Throw New ApplicationException("Invalid sort column: " & strColumn)
			End If

			Dim strClause As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				Dim strDirection As String = astrParts(1).ToUpperInvariant()
				' The direction is optional; when given, it must be ASC or DESC in any case and is
				' written out uppercased.
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
					Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
				End If
				strClause &= " " & strDirection
			End If
			larTerms.Add(strClause)
		Next

		' For example, " inventorynewitemdate desc,[InventoryNewItemID]" gives
		' "[InventoryNewItemDate] DESC, [InventoryNewItemID]".
		Return String.Join(", ", larTerms.ToArray)

	End Function

#End Region

#End Region

End Class
