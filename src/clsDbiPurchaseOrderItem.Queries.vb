Option Strict On
Option Explicit On


Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

    '=====================================================================================================
    ' These are the GetDataTable method overloads
    '=====================================================================================================

#Region "GetDataTable Methods"

    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem

        ' Every parameter becomes an equality condition on the column of the same name, and the
        ' conditions are joined with AND. With no parameters the query returns every row of
        ' iPurchaseOrderItem. On success the result is never Nothing, though it may hold zero
        ' rows.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                ' The parameter name doubles as the column name, so it must be the exact column
                ' name prefixed with "@", for example "@PurchaseOrderID". Names are checked here,
                ' before the connection opens, so a malformed name fails without a database round
                ' trip.
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Trim removes "@" from both ends, so "@ItemID" yields "[ItemID] = @ItemID". Two
                ' parameters yield "[PurchaseOrderID] = @PurchaseOrderID AND [ItemID] = @ItemID".
                lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            ' Without this check an empty parameter list would leave a bare WHERE with no
            ' condition after it.
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The caller's own SqlParameter objects are attached here. ADO.NET lets a
                    ' parameter belong to only one collection at a time, so every call needs newly
                    ' created parameters.
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTable = New clsDtiPurchaseOrderItem
                        ' A query with no matches leaves the new typed table empty rather than
                        ' raising an error.
                        sqlAdapter.Fill(GetDataTable)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped and reported as a data error by
            ' the handler below.
            Throw

        Catch ex As Exception

            ' Every failure, including the missing "@" check above, reaches callers as an
            ' ApplicationException with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTable

    End Function 'GetDataTable


    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.  The strOrderBy argument must 
    ''' be a valid SQL expression that can be used in the ORDER BY clause of a select statement.
    ''' </summary>
    ''' <param name="strOrderBy">Must be a valid SQL expression that can be used in the ORDER BY clause of a select statement.</param>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem

        ' Same filtering rules as the unsorted overload, followed by an ORDER BY clause.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' strOrderBy is placed into the SQL text verbatim, not passed as a parameter, so it
            ' must be a complete ORDER BY list such as "[PurchaseOrderID], [ItemID] DESC". An
            ' empty string leaves "ORDER BY " with nothing after it, which SQL Server rejects;
            ' that error surfaces as the ApplicationException below.
            strSQL &= " ORDER BY " & strOrderBy

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTableSort = New clsDtiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataTableSort)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' All table overloads share this message text, so the message alone does not tell
            ' which overload failed; the stack trace does.
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTableSort

    End Function 'GetDataTableSort


    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem

        ' Parameters whose value is a String match with LIKE, so the caller puts any wildcards (%
        ' or _) inside the value. Values of every other type match with equality, as in
        ' GetDataTable.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' The test is on the runtime type of Value, not on SqlDbType. A parameter declared
                ' NVarChar whose Value is Nothing or DBNull therefore takes the equality branch.
                If TypeOf (par.Value) Is String Then
                    ' "PO%" matches every value beginning with "PO". The value is not escaped, so
                    ' a literal % or _ in search text also acts as a wildcard.
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The same parameter objects supply both the column names above and the values
                    ' here, so one parameter list must carry both.
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTableLike = New clsDtiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataTableLike)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTableLike

    End Function 'GetDataTableLike


    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.  The strOrderBy argument must 
    ''' be a valid SQL expression that can be used in the ORDER BY clause of a select statement.
    ''' </summary>
    ''' <param name="strOrderBy">Must be a valid SQL expression that can be used in the ORDER BY clause of a select statement.</param>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem

        ' Combines the LIKE matching of GetDataTableLike with the verbatim ORDER BY of
        ' GetDataTableSort; both sets of rules apply.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                If TypeOf (par.Value) Is String Then
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' strOrderBy goes in as text after the WHERE clause and must not be empty.
            strSQL &= " ORDER BY " & strOrderBy

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTableLikeSort = New clsDtiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataTableLikeSort)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTableLikeSort

    End Function 'GetDataTableLikeSort


    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal lngPurchaseOrderItemID As Long) As clsDtiPurchaseOrderItem

        ' Lookup by PurchaseOrderItemID. An ID with no row gives an empty table, not Nothing and
        ' not an error.
        Try

            ' Dimension local variables
            Dim strSQL As String

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem] " & _
                "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' AddWithValue infers the SQL type from the Long argument, giving BigInt.
                    sqlCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTable = New clsDtiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataTable)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTable

    End Function 'GetDataTable

    ''' <summary>
    ''' Fills a clsDtiPurchaseOrderItem object and returns it to the caller.  The strOrderBy argument must 
    ''' be a valid SQL expression that can be used in the ORDER BY clause of a select statement.
    ''' </summary>
    ''' <param name="strOrderBy">Must be a valid SQL expression that can be used in the ORDER BY clause of a select statement.</param>
    ''' <returns>clsDtiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPurchaseOrderItemID As Long) As clsDtiPurchaseOrderItem

        ' The WHERE clause is fixed to one PurchaseOrderItemID. strOrderBy is appended verbatim
        ' after it under the same rules as the other sort overloads.
        Try

            ' Dimension local variables
            Dim strSQL As String

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem] " & _
                "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID " & _
                "ORDER BY " & strOrderBy

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The parameter name must stay identical to the placeholder in the SQL text
                    ' above.
                    sqlCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataTableSort = New clsDtiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataTableSort)
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataTableSort

    End Function 'GetDataTableSort

#End Region


    '=====================================================================================================
    ' These are the GetDataSet method overloads
    '=====================================================================================================

#Region "GetDataSet Methods"

    ''' <summary>
    ''' Fills a clsDsiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDsiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsiPurchaseOrderItem

        ' Reads the entire table with no filter.
        Try

            ' Dimension local variables
            Dim strSQL As String

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataSet = New clsDsiPurchaseOrderItem
                        ' The source table name "iPurchaseOrderItem" routes rows into the typed
                        ' set's table of that name. With a name that matched no table, Fill would
                        ' create a separate untyped table and leave the typed one empty.
                        sqlAdapter.Fill(GetDataSet, "iPurchaseOrderItem")
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' All data set overloads share this message text.
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataSet

    End Function 'GetDataSet


    ''' <summary>
    ''' Fills a clsDsiPurchaseOrderItem object and returns it to the caller.  The strOrderBy argument must 
    ''' be a valid SQL expression that can be used in the ORDER BY clause of a select statement.
    ''' </summary>
    ''' <param name="strOrderBy">Must be a valid SQL expression that can be used in the ORDER BY clause of a select statement.</param>
    ''' <returns>clsDsiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiPurchaseOrderItem

        ' Whole table, ordered by strOrderBy, which is inserted verbatim and must be a non-empty,
        ' valid ORDER BY list.
        Try

            ' Dimension local variables
            Dim strSQL As String

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem] " & _
                "ORDER BY " & strOrderBy

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataSetSort = New clsDsiPurchaseOrderItem
                        ' The same table name as in GetDataSet must be used, or the rows land
                        ' outside the typed table.
                        sqlAdapter.Fill(GetDataSetSort, "iPurchaseOrderItem")
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataSetSort

    End Function 'GetDataSetSort


    ''' <summary>
    ''' Fills a clsDsiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDsiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem

        ' Same equality filtering as GetDataTable with parameters, returned inside the typed data
        ' set. With no parameters this behaves like GetDataSet().
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Each call needs newly created parameter objects, since a parameter cannot
                    ' sit in two collections at once.
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataSet = New clsDsiPurchaseOrderItem
                        ' Rows go into the typed set's "iPurchaseOrderItem" table. No matching
                        ' rows leaves that table empty.
                        sqlAdapter.Fill(GetDataSet, "iPurchaseOrderItem")
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataSet

    End Function 'GetDataSet


    ''' <summary>
    ''' Fills a clsDsiPurchaseOrderItem object and returns it to the caller.  The strOrderBy argument must 
    ''' be a valid SQL expression that can be used in the ORDER BY clause of a select statement.
    ''' </summary>
    ''' <param name="strOrderBy">Must be a valid SQL expression that can be used in the ORDER BY clause of a select statement.</param>
    ''' <returns>clsDsiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem

        ' Equality filtering as in GetDataSet with parameters, then ordering by strOrderBy.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' Appended after the WHERE clause, which SQL Server requires. An empty strOrderBy
            ' produces invalid SQL and an ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataSetSort = New clsDsiPurchaseOrderItem
                        sqlAdapter.Fill(GetDataSetSort, "iPurchaseOrderItem")
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataSetSort

    End Function 'GetDataSetSort


    ''' <summary>
    ''' Fills a clsDsiPurchaseOrderItem object and returns it to the caller.
    ''' </summary>
    ''' <returns>clsDsiPurchaseOrderItem</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem

        ' String values match with LIKE and all other values with equality, the same as
        ' GetDataTableLike. There is no sorted data set variant of LIKE matching.
        Try

            ' Dimension local variables
            Dim lstWhere As New List(Of String)
            Dim strSQL As String
            Dim par As SqlParameter

            ' Build parameter where clause
            strSQL = _
                "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                "FROM [iPurchaseOrderItem]"
            For Each par In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Nothing or DBNull values fail this test and are compared with "=".
                If TypeOf (par.Value) Is String Then
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lstWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                'Fix up parameter matching
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()

                ' Open command
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' Open adapter
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)

                        ' Fill return dataset
                        GetDataSetLike = New clsDsiPurchaseOrderItem
                        ' The fill target name must match the typed set's table name, as in the
                        ' other data set overloads.
                        sqlAdapter.Fill(GetDataSetLike, "iPurchaseOrderItem")
                    End Using
                End Using

                ' Close connection
                sqlConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)

        Finally

            ' Cleanup

        End Try

        ' Everything is good.  Return value.
        Return GetDataSetLike

    End Function 'GetDataSetLike

#End Region

End Class
