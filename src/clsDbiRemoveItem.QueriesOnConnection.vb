' Reads rows of the iRemoveItem table over a SqlConnection supplied by the caller and returns them
' as one typed row, a typed table or a typed data set. Every method selects the same eleven
' columns. The methods differ in two ways: how the WHERE clause is built (a fixed RemoveItemID
' match, or one condition per caller parameter compared with = or LIKE), and whether caller text
' is appended after ORDER BY. No method opens or closes the connection itself; SqlDataAdapter.Fill
' opens a closed connection for the call and closes it again, and leaves an open one open. Any
' failure other than a thread abort is rethrown as an ApplicationException that names the method
' and table and keeps the original as InnerException.
Option Explicit On
Option Strict On

Imports System
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRemoveItem

    ''' <summary>
    ''' Builds a filter from the caller's parameters. Each parameter name without its '@' is taken
    ''' as a column name and compared with =, and the conditions are joined with AND. Returns the
    ''' first row read, or Nothing when no row matches. With no parameters there is no WHERE clause,
    ''' so the result is simply the first row of the whole table in whatever order the server
    ''' returns it.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRemoveItem
        Dim driRemoveItem As clsDriRemoveItem = Nothing
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            ' Each parameter name serves twice: stripped of '@' it becomes the bracketed column
            ' name, and as written it is the placeholder the parameter binds to, so names must
            ' match real column names.
            For Each sparParam As SqlParameter In aspParams
                ' A name without '@' would leave the placeholder as a bare identifier in the SQL.
                ' The ApplicationException thrown here is caught by the outer Catch and wrapped
                ' again.
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                ' Example: a parameter named "@InventoryID" yields "[InventoryID] = @InventoryID".
                ' Trim strips '@' from both ends of the name.
                alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
            Next
            ' Example: parameters @InventoryID and @RemoveItemIsActive produce " WHERE
            ' [InventoryID] = @InventoryID AND [RemoveItemIsActive] = @RemoveItemIsActive". With
            ' an empty array no WHERE is added.
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are added, so the values bound are exactly
                ' those whose names built the conditions above.
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    ' Fill adds every matching row to this typed table, but only the first row is
                    ' kept below.
                    Using dtiRemoveItem As New clsDtiRemoveItem
                        sdaAdapter.Fill(dtiRemoveItem)
                        If dtiRemoveItem.Rows.Count > 0 Then
                            ' The cast relies on clsDtiRemoveItem producing rows of type
                            ' clsDriRemoveItem. If it does not, an InvalidCastException is raised
                            ' here and wrapped by the Catch below.
                            driRemoveItem = CType(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End If
                    End Using
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            ' Rethrowing with a bare Throw keeps the abort and its stack trace as they are, so the
            ' general Catch below does not turn it into an ApplicationException.
            Throw
        Catch excError As System.Exception
            ' Covers SQL errors, the '@' check and cast failures alike. The message adds the
            ' method and table name, and the original exception stays reachable as InnerException.
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        ' Nothing means no row matched the filter.
        Return driRemoveItem
    End Function

    ''' <summary>
    ''' Same as the equality version, except that parameters whose Value is a String are compared
    ''' with LIKE, so the caller may put % and _ wildcards in the value. Other values keep using =.
    ''' Returns the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRemoveItem
        Dim driRemoveItem As clsDriRemoveItem = Nothing
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            For Each sparParam As SqlParameter In aspParams
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                ' The choice follows the runtime type of Value, not the parameter's SqlDbType.
                ' Example: "@RemoveItemLot" with value "AB%" gives "[RemoveItemLot] LIKE
                ' @RemoveItemLot", matching lots that start with AB. A Guid, an Integer, DBNull or
                ' an unset Value falls to the = branch.
                If TypeOf sparParam.Value Is String Then
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] LIKE " & sparParam.ParameterName)
                Else
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
                End If
            Next
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Using dtiRemoveItem As New clsDtiRemoveItem
                        sdaAdapter.Fill(dtiRemoveItem)
                        If dtiRemoveItem.Rows.Count > 0 Then
                            driRemoveItem = CType(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End If
                    End Using
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return driRemoveItem
    End Function

    ''' <summary>
    ''' Looks up by the RemoveItemID column only, with a fixed query and a single parameter. Returns
    ''' the first matching row, or Nothing when the ID is not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidRemoveItemID As Guid) As clsDriRemoveItem
        Dim driRemoveItem As clsDriRemoveItem = Nothing
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID"
            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid value, so the parameter is sent
                ' as uniqueidentifier.
                scmdCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Using dtiRemoveItem As New clsDtiRemoveItem
                        sdaAdapter.Fill(dtiRemoveItem)
                        If dtiRemoveItem.Rows.Count > 0 Then
                            driRemoveItem = CType(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End If
                    End Using
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return driRemoveItem
    End Function

    ''' <summary>
    ''' Returns every row of the table in the order the server gives them. The filled table is
    ''' handed to the caller and not disposed here, unlike the table the single-row methods fill.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            Using scmdCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    ' The table is created inside the Try. If Fill throws, control leaves through
                    ' the Catch, so the variable is never returned unassigned.
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' strOrderBy is appended as written after ORDER BY, so it must be valid ordering text over the
    ''' selected columns, such as "[RemoveItemDate] DESC". An empty or malformed value gives a SQL
    ''' syntax error, which comes back wrapped.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' Uses the same equality filter as the parameter version of GetDataRow, but returns all
    ''' matching rows rather than the first. An empty parameter array returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            For Each sparParam As SqlParameter In aspParams
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
            Next
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' strOrderBy comes first because a ParamArray must be the last parameter. The filter rules are
    ''' the same as the plain parameter version of GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            For Each sparParam As SqlParameter In aspParams
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
            Next
            ' Conditions are joined with AND, so every parameter must match for a row to be
            ' returned.
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            ' ORDER BY must follow the WHERE clause. Example: @InventoryID with "[RemoveItemDate]"
            ' gives "... WHERE [InventoryID] = @InventoryID ORDER BY [RemoveItemDate]".
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' Returns all rows that match. String-valued parameters are compared with LIKE and all others
    ''' with =, as in GetDataRowLike. With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            For Each sparParam As SqlParameter In aspParams
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                ' A string value with no wildcard still goes through LIKE, so a literal % or _ in
                ' it acts as a pattern character rather than plain text.
                If TypeOf sparParam.Value Is String Then
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] LIKE " & sparParam.ParameterName)
                Else
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
                End If
            Next
            ' Mixed conditions share one AND chain. Example: "[RemoveItemLot] LIKE @RemoveItemLot
            ' AND [RemoveItemIsActive] = @RemoveItemIsActive".
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' Combines the LIKE filter with caller-supplied ordering. strOrderBy is first because the
    ''' ParamArray has to come last.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            'allow dynamic filter statement
            Dim alstrConditions As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            For Each sparParam As SqlParameter In aspParams
                If Not sparParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sparParam.ParameterName)
                If TypeOf sparParam.Value Is String Then
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] LIKE " & sparParam.ParameterName)
                Else
                    alstrConditions.Add("[" & sparParam.ParameterName.Trim("@"c) & "] = " & sparParam.ParameterName)
                End If
            Next
            If alstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(alstrConditions.ToArray, " AND ")

            ' Appended after any WHERE clause. With no parameters the query is just the full
            ' select followed by ORDER BY.
            strSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' Returns a table holding the rows whose RemoveItemID equals the given Guid. It comes back
    ''' with no rows rather than Nothing when the ID is absent.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidRemoveItemID As Guid) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID"
            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                ' As in the single-row lookup, the Guid is bound as a uniqueidentifier parameter
                ' rather than placed in the SQL text.
                scmdCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function

    ''' <summary>
    ''' The fixed ID filter comes before the caller's ordering text, in the order T-SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRemoveItemID As Guid) As clsDtiRemoveItem
        Dim dtiRemoveItem As clsDtiRemoveItem
        Try
            ' Ordering only matters if several rows share the Guid; a single row comes back the
            ' same whatever strOrderBy says.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection)
                scmdCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dtiRemoveItem = New clsDtiRemoveItem
                    sdaAdapter.Fill(dtiRemoveItem)
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dtiRemoveItem
    End Function


    ''' <summary>
    ''' Fills a typed data set instead of a lone table, with every row and no filter or ordering.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiRemoveItem
        Dim dsiRemoveItem As clsDsiRemoveItem
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"
            Using scmdCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dsiRemoveItem = New clsDsiRemoveItem
                    ' The source table name "iRemoveItem" sends the rows to the data set's table
                    ' of that name. Fill creates that table if the data set has none by that name.
                    sdaAdapter.Fill(dsiRemoveItem, "iRemoveItem")
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dsiRemoveItem
    End Function

    ''' <summary>
    ''' Same as GetDataSet but with caller ordering text appended verbatim after ORDER BY. The same
    ''' rules for strOrderBy apply as in GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiRemoveItem
        Dim dsiRemoveItem As clsDsiRemoveItem
        Try
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    dsiRemoveItem = New clsDsiRemoveItem
                    ' Fill keeps the order the rows arrive in, so the data set's iRemoveItem table
                    ' reflects the ORDER BY text.
                    sdaAdapter.Fill(dsiRemoveItem, "iRemoveItem")
                End Using
            End Using
        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & excError.Message, excError)
        End Try
        Return dsiRemoveItem
    End Function

End Class
