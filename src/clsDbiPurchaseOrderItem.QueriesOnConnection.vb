Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

#Region "Retrieve Functions"

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table that meet the given parameterized where clause
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem
        ' Every failure leaves as an ApplicationException whose message names the table and whose
        ' InnerException holds the original error. That includes the '@' check below, so its
        ' message arrives wrapped.
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' With no parameters, no WHERE is added and every row is returned. Several parameters
            ' are joined with AND, so a row must match all of them, e.g. "WHERE [PurchaseOrderID]
            ' = @PurchaseOrderID AND [ItemID] = @ItemID".
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The column is taken from the parameter name itself, so "@PurchaseOrderID"
                ' becomes "[PurchaseOrderID] = @PurchaseOrderID". The text after the '@' must be
                ' an existing column of iPurchaseOrderItem. Each name may appear only once,
                ' because a repeated name declares the same variable twice and the server rejects
                ' the batch. Trim strips '@' from both ends of the name.
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' A SqlParameter can belong to only one parameter collection, and adding one that
                ' another command already holds throws. Callers should therefore build fresh
                ' parameters for each call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    ' Fill opens scConnection if it is closed and closes it again afterwards; a
                    ' connection passed in already open is left open. When nothing matches, the
                    ' result is an empty table, not Nothing.
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' This catch must stay ahead of the general one. Otherwise the abort would be wrapped
            ' in an ApplicationException, and code that checks for ThreadAbortException would no
            ' longer see it.
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table that meet the given parameterized where clause
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' strOrderBy is appended as given after the optional WHERE, so it must be a valid
            ' ORDER BY list such as "[PurchaseOrderID], [ItemID] DESC". An empty string leaves a
            ' bare ORDER BY, and the query fails with an ApplicationException.
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The column comes from the parameter name, so the same rules apply as in the
                ' unsorted version: an existing column name after the '@', and no repeated names.
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'add the order by to the sql
            strSQL &= " ORDER BY " & strOrderBy
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Each parameter object can be added to only one command's collection, so pass new
                ' instances for every call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    ' An open connection stays open after Fill; a closed one is opened and closed
                    ' again. When nothing matches, an empty table comes back.
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Keep this ahead of the general catch so the abort is not wrapped in an
            ' ApplicationException.
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table where the parameterized values are alike
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records. SqlParameter.Value must be set for each SqlParameter</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem
        ' Parameters are split by the type of their Value: String values use LIKE and all others
        ' use "=". All conditions are joined with AND, and no parameters returns every row.
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Only a String value switches the test to LIKE, so any wildcards must already be
                ' inside the value. For example, "Bolt%" matches every value starting with "Bolt",
                ' and a value with no wildcard behaves much like equality. Numbers, dates and
                ' other types always compare with "=". The choice is made from Value, which is why
                ' Value must be set before the call.
                If TypeOf sp.Value Is String Then
                    ' Wildcards come only from the caller's value; this method adds none.
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' A Value of Nothing or DBNull is not a String and falls through to "=". Under
                    ' SQL Server's default ANSI_NULLS setting, "= NULL" matches no rows.
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    ' The connection is left in the state it was passed in, and an empty table is
                    ' returned when nothing matches.
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table where the parameterized values are alike
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records. SqlParameter.Value must be set for each SqlParameter</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' Both the LIKE/"=" choice and the ORDER BY text are applied here. strOrderBy must
            ' hold column names valid for this table, and an empty string makes the query fail.
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The test uses Value, so a parameter whose Value is still unset or DBNull gets
                ' "=" rather than LIKE.
                If TypeOf sp.Value Is String Then
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'add the order by to the sql
            strSQL &= " ORDER BY " & strOrderBy
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Fresh SqlParameter objects are required for each call, since one parameter
                ' cannot sit in two commands' collections.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves the records in the iPurchaseOrderItem table that have the given PurchaseOrderItemID value
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="lngPurchaseOrderItemID">A value that corresponds to the PurchaseOrderItemID column that will fill the where clause to find the multiple records</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the single record (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderItemID As Long) As clsDtiPurchaseOrderItem
        ' GetDataTable(conn) with no ID binds to the ParamArray overload and returns all rows;
        ' this overload runs only when an ID is given.
        Try
            'create a data adapter and attach it to a command which contains the sql we need to load the table
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem] WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long, which maps to bigint. An ID with
                ' no row gives an empty table.
                scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    ' The filter is fixed on PurchaseOrderItemID, so no caller-supplied name
                    ' reaches the SQL text here.
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves the records in the iPurchaseOrderItem table that have the given PurchaseOrderItemID value
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="lngPurchaseOrderItemID">A value that corresponds to the PurchaseOrderItemID column that will fill the where clause to find the multiple records</param>
    ''' <returns>A clsDtiPurchaseOrderItem that contains the single record (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderItemID As Long) As clsDtiPurchaseOrderItem
        Try
            'create a data adapter and attach it to a command which contains the sql we need to load the table
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem] WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameter name must match the @PurchaseOrderItemID placeholder in strSQL
                ' exactly, or the server reports an undeclared variable.
                scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDtiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dtiRet As New clsDtiPurchaseOrderItem
                    sdaAdapter.Fill(dtiRet)
                    'return the new object to the caller
                    Return dtiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

#End Region 'Retrieve Functions

#Region "Dataset Functions"

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains all the records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiPurchaseOrderItem
        ' This overload has no filter and returns every row of the table in the typed dataset.
        Try
            'create a data adapter and attach it to a command which contains the sql we need to load the table
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' The source table name must match the table inside clsDsiPurchaseOrderItem.
                    ' When no table has that name, Fill adds a new untyped one and the rows land
                    ' there instead.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Kept ahead of the general catch so the abort is rethrown unwrapped.
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains all the records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiPurchaseOrderItem
        Try
            'create a data adapter and attach it to a command which contains the sql we need to load the table
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem] ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' The table name must match the typed dataset's table, as in GetDataSet.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table that meet the given parameterized where clause
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' Each parameter becomes "[Column] = @Column" from its own name. No parameters means
            ' no WHERE, so every row is returned.
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameter objects must not already belong to another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' Rows are filled into the dataset table named "iPurchaseOrderItem"; a
                    ' different name would create a separate untyped table.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table that meet the given parameterized where clause
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' The filter follows the same name-to-column rule as GetDataSet. The ORDER BY text is
            ' then appended after any WHERE and must be a non-empty column list.
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'add the order by to the sql
            strSQL &= " ORDER BY " & strOrderBy
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' Fill leaves an open connection open and reopens and closes a closed one.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table where the parameterized values are alike
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records. SqlParameter.Value must be set for each SqlParameter</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' String values use LIKE with caller-supplied wildcards; any other Value type,
            ' including DBNull, uses "=".
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    ' A value like "%widget%" matches the text anywhere in the column.
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' The target table name must match the typed dataset's table.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all the records in the iPurchaseOrderItem table where the parameterized values are alike
    ''' </summary>
    ''' <param name="strOrderBy">A String containing the column name(s) to sort by</param>
    ''' <param name="scConnection">The SqlConnection to use to retrieve the multiple records</param>
    ''' <param name="aspParams">An array of parameters used in the where clause to find the multiple records. SqlParameter.Value must be set for each SqlParameter</param>
    ''' <returns>A clsDsiPurchaseOrderItem that contains the multiple records (if any)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrderItem
        Try
            'create the list of Where clauses
            Dim strWhere As New List(Of String)
            ' This combines the LIKE rule of GetDataSetLike with a caller-supplied ORDER BY
            ' appended after the WHERE.
            Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [iPurchaseOrderItem]"
            'loop through each passed parameter and build the where clause
            For Each sp In aspParams
                'make sure the naming matches the rest of the class and gives a clear message to the developer is it does not
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    ' Wildcards in the value decide the match; without them LIKE works close to
                    ' equality.
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            'if there are items in the where clause, add it to the sql
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            'add the order by to the sql
            strSQL &= " ORDER BY " & strOrderBy
            'load the dataset
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'create a clsDsiPurchaseOrderItem object to hold the data retrieved by the SQL statement
                    Dim dsiRet As New clsDsiPurchaseOrderItem
                    ' Rows go into the "iPurchaseOrderItem" table of the typed dataset; an empty
                    ' result leaves that table empty, not missing.
                    sdaAdapter.Fill(dsiRet, "iPurchaseOrderItem")
                    'return the new object to the caller
                    Return dsiRet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw 'catch, but preserve thread abort
        Catch ex As Exception
            'oh, oh, we've goofed. get out
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: Error retrieving data from table ""iPurchaseOrderItem"": " & ex.Message, ex)
        End Try
    End Function

#End Region 'Dataset Functions

End Class
