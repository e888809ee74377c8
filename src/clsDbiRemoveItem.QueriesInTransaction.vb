Partial Friend NotInheritable Class clsDbiRemoveItem



#Region " Public Methods "

    ''' <summary>
    ''' Loads the single iRemoveItem row whose RemoveItemID equals the given Guid. The SELECT runs
    ''' on the caller's connection inside the caller's transaction, so it sees that transaction's
    ''' own uncommitted changes. It returns Nothing when no row matches. Any failure other than a
    ''' thread abort is rethrown as an ApplicationException that carries the table name and the
    ''' inner message.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidRemoveItemID As System.Guid _
        ) As clsDriRemoveItem

        ' Starts as Nothing so that the no-match case falls through to the Return unchanged.
        Dim driReturn As clsDriRemoveItem = Nothing

        Try
            ' Lists the eleven columns by name rather than using *, so the text fixes the shape of
            ' the result. Every query in this class repeats the same column list, so a schema
            ' change has to be made in each one.
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID"

            ' The transaction must be passed to the command, because ADO.NET rejects executing a
            ' command on a connection with a pending local transaction unless the command is
            ' enlisted in it.
            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' The Guid is sent as a parameter value, so it never becomes part of the SQL text.
                cmSelect.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtiReturn As New clsDtiRemoveItem
                        ' Fill leaves an already-open connection open, so the caller still owns
                        ' the connection and the transaction after this call.
                        daAdapter.Fill(dtiReturn)

                        ' With no match the row count is 0 and driReturn stays Nothing. If several
                        ' rows matched, only the first one in the order the server returned them
                        ' is kept.
                        If (dtiReturn.Rows.Count > 0) Then
                            driReturn = dtiReturn.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrowing the abort unchanged keeps it from being wrapped in the
            ' ApplicationException below, which would hide its type from code that checks for it.
            Throw

		Catch ex As Exception
            ' Wraps every other failure, such as a connection, SQL or conversion error, so callers
            ' see the method and table name in the message. The original exception stays available
            ' as InnerException.
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function


    ''' <summary>
    ''' Loads every row of iRemoveItem with no filter and no ORDER BY, so row order is whatever the
    ''' server returns. An empty table yields an empty clsDtiRemoveItem, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDtiRemoveItem

        ' Assigned only inside the Try block. Every path that leaves the Try without assigning it
        ' throws, so the Return never hands back an unassigned value.
        Dim dtiReturn As clsDtiRemoveItem

        Try
 			Dim strSelect As String = "" _
				& "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

			Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
				Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
					dtiReturn = New clsDtiRemoveItem
					daAdapter.Fill(dtiReturn)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

		End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Same query as the unfiltered GetDataTable, with strOrderBy appended verbatim after ORDER BY.
    ''' For example, "[RemoveItemDate] DESC, [RemoveItemLot]" produces "... FROM [iRemoveItem] ORDER
    ''' BY [RemoveItemDate] DESC, [RemoveItemLot]". The text is not checked here, so an empty string
    ''' leaves a bare ORDER BY, and the resulting server error comes back wrapped in
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
 			' strOrderBy goes into the SQL text itself, because a column list cannot be supplied
 			' as a parameter. It must therefore be valid T-SQL sort syntax for this table.
 			Dim strSelect As String = "" _
				& "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" _
				 & " ORDER BY " & strOrderBy

			Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
				Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
					dtiReturn = New clsDtiRemoveItem
					daAdapter.Fill(dtiReturn)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

		End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Builds a WHERE clause from the supplied parameters: one equality test per parameter, all
    ''' combined with AND, with each column name taken from the parameter's name. Calling it with no
    ''' parameters returns every row, the same as the unfiltered overload.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
				& "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Each name must begin with '@' because the same name serves both as the SQL
            ' placeholder and, once stripped, as the column name. The exception thrown here is
            ' caught by the Catch below and wrapped again, so callers see the retrieval message
            ' with this one as InnerException, and no SQL is sent.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) strips '@' from both ends of the name, so "@InventoryID" becomes
                ' "[InventoryID] = @InventoryID". Adding a second parameter,
                ' "@RemoveItemIsActive", makes the clause read "WHERE [InventoryID] = @InventoryID
                ' AND [RemoveItemIsActive] = @RemoveItemIsActive".
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Skipped for an empty array, so no dangling WHERE keyword is produced.
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are added, not copies. ADO.NET refuses to
                ' add a parameter that is still held by another command's parameter collection.
                cmSelect.Parameters.AddRange(aspParams)
				Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
					dtiReturn = New clsDtiRemoveItem
					daAdapter.Fill(dtiReturn)
				End Using
			End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Filters like the ParamArray GetDataTable, then sorts by strOrderBy. The ORDER BY is appended
    ''' after the WHERE clause, which is the order SQL requires. With no parameters it behaves like
    ''' the unfiltered sorted overload.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
        & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Appended unconditionally, so strOrderBy must be non-empty here as well.
            strSelect &= " ORDER BY " & strOrderBy

			Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
				Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
					dtiReturn = New clsDtiRemoveItem
					daAdapter.Fill(dtiReturn)
				End Using
			End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Works like the filtered GetDataTable, except that string-valued parameters are matched with
    ''' LIKE. The caller therefore puts any wildcards in the value itself, and non-string values
    ''' still use equality.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test is on the runtime type of Value, not on SqlDbType, so a parameter whose
                ' Value is Nothing or DBNull is not a String and gets "=". For example,
                ' "@RemoveItemLot" with Value "A12%" gives "[RemoveItemLot] LIKE @RemoveItemLot",
                ' which matches lots beginning with A12. "@InventoryID" holding a Guid gives
                ' "[InventoryID] = @InventoryID".
                If (TypeOf spParam.Value Is String) Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions of both kinds are joined with AND, so every supplied parameter must match
            ' for a row to be returned.
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dtiReturn = New clsDtiRemoveItem
                    daAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Combines the LIKE filter of GetDataTableLike with the ORDER BY of GetDataTableSort, placed
    ''' in that order in the SQL text.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
        & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If (TypeOf spParam.Value Is String) Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Added after the WHERE clause has been built. An empty parameter array therefore
            ' gives "FROM [iRemoveItem] ORDER BY ..." with no filter.
            strSelect &= " ORDER BY " & strOrderBy

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dtiReturn = New clsDtiRemoveItem
                    daAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Returns the rows matching one RemoveItemID as a whole table instead of a single row. No
    ''' match gives an empty table, rather than the Nothing that GetDataRow returns.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidRemoveItemID As System.Guid _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" _
                & " WHERE [RemoveItemID] = @RemoveItemID"

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' Bound the same way as in GetDataRow, so both methods apply the identical filter.
                cmSelect.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dtiReturn = New clsDtiRemoveItem
                    daAdapter.Fill(dtiReturn)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Applies the Guid filter of the overload above, with strOrderBy appended after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidRemoveItemID As System.Guid _
        ) As clsDtiRemoveItem

        Dim dtiReturn As clsDtiRemoveItem

        Try
 			Dim strSelect As String = "" _
				& "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" _
				& " WHERE [RemoveItemID] = @RemoveItemID" _
					& " ORDER BY " & strOrderBy

			Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
				Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
					dtiReturn = New clsDtiRemoveItem
					daAdapter.Fill(dtiReturn)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

		End Try

        Return dtiReturn

    End Function


    ''' <summary>
    ''' Runs the same unfiltered query as GetDataTable, but loads the rows into a new
    ''' clsDsiRemoveItem dataset instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDsiRemoveItem

        Dim dsiReturn As clsDsiRemoveItem

        Try
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dsiReturn = New clsDsiRemoveItem
                    ' The source table name "iRemoveItem" tells Fill which DataTable in the
                    ' dataset receives the rows. Fill matches by that name and creates the table
                    ' if the dataset has none with that name.
                    daAdapter.Fill(dsiReturn, "iRemoveItem")
                End Using
            End Using

		Catch exThread As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dsiReturn

    End Function


    ''' <summary>
    ''' Dataset form of the sorted, unfiltered query. strOrderBy follows the same rules as in
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction _
        ) As clsDsiRemoveItem

        Dim dsiReturn As clsDsiRemoveItem

        Try
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" _
                 & " ORDER BY " & strOrderBy

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dsiReturn = New clsDsiRemoveItem
                    daAdapter.Fill(dsiReturn, "iRemoveItem")
                End Using
            End Using

		Catch exThread As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dsiReturn

    End Function


    ''' <summary>
    ''' Dataset form of the equality-filtered query. It uses the same '@' check, derives column
    ''' names the same way and joins conditions with AND, then places the results in the
    ''' "iRemoveItem" table.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDsiRemoveItem

        Dim dsiReturn As clsDsiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
                & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' As in the table overloads, an empty parameter array leaves the query unfiltered, so
            ' the dataset receives every row.
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dsiReturn = New clsDsiRemoveItem
                    daAdapter.Fill(dsiReturn, "iRemoveItem")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dsiReturn

    End Function


    ''' <summary>
    ''' Dataset form of the filtered, sorted query. The WHERE clause is built first, and the ORDER
    ''' BY is appended after it.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter() _
        ) As clsDsiRemoveItem

        Dim dsiReturn As clsDsiRemoveItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSelect As String = "" _
                    & "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Must run before the ORDER BY concatenation below, because SQL does not accept a
            ' WHERE clause after ORDER BY.
            If (lstWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            strSelect &= " ORDER BY " & strOrderBy

            Using cmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    dsiReturn = New clsDsiRemoveItem
                    daAdapter.Fill(dsiReturn, "iRemoveItem")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)

        End Try

        Return dsiReturn

    End Function
#End Region

End Class
