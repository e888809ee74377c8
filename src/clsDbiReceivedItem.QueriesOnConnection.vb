' Reads rows of the iReceivedItem table over a connection the caller supplies and returns them in
' a new typed table (clsDtiReceivedItem) or typed data set (clsDsiReceivedItem). Each function
' builds one SELECT of the same seven columns. It may add a WHERE clause, either on
' iReceivedItemID or built from the caller's SqlParameter objects, whose names serve as both
' column names and placeholders. It may also append an ORDER BY string that must first pass a
' character whitelist. The command and adapter are created and disposed within each call, and no
' state is kept between calls. Failures other than thread aborts come back as
' ApplicationException, with the original exception as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReceivedItem

#Region " Data Retrieval "

    ' *******************************************************************************
    ' * GetDataTableLike: Retrieves data from table, returns data in a typed data table.
    ' *******************************************************************************
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        ' Each parameter in aspParams does two jobs: it supplies a WHERE condition built from its
        ' name, and it becomes the command parameter that fills that condition's placeholder.
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dtiData As clsDtiReceivedItem

        ' The whole body is inside the Try, so a badly named parameter found in the loop below
        ' takes the same wrapping path as a database error.
        Try
            ' Build select query.
            strParamList = New List(Of String)
            ' The column list is fixed and matches the other functions. Fill matches result
            ' columns to the typed table's columns by name, so renaming a column here and not in
            ' clsDtiReceivedItem would put the data in a different column.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            For Each spCurrParameter In aspParams
                ' The name must start with "@" because it is both the SQL placeholder and, once
                ' the "@" is removed, the bracketed column name. A parameter named "InventoryID"
                ' fails here before any SQL is sent.
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                ' A String value gets LIKE, so the caller can pass a pattern such as "A%". Any
                ' other value, including Nothing or DBNull, gets "=". Under default SQL Server
                ' null handling, "= NULL" matches no rows.
                If TypeOf spCurrParameter.Value Is String Then
                    ' Trim("@"c) strips "@" from both ends of the name. For example,
                    ' "@InventoryID" gives "[InventoryID] LIKE @InventoryID", and the value itself
                    ' stays in the parameter, never in the SQL text.
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                     spCurrParameter.ParameterName)
                Else
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                     spCurrParameter.ParameterName)
                End If
            Next spCurrParameter
            ' With an empty ParamArray, no WHERE clause is added and every row of the table is
            ' returned.
            If strParamList.Count > 0 Then
                ' Conditions are joined with AND in the order given. Two parameters, @InventoryID
                ' (a string) and @ReceivedQuantity (a number), give "WHERE [InventoryID] LIKE
                ' @InventoryID AND [ReceivedQuantity] = @ReceivedQuantity".
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If

            ' The connection belongs to the caller and is not disposed here. SqlDataAdapter.Fill
            ' opens a closed connection and closes it again afterward, but leaves an already open
            ' connection open.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    ' A new table is created on every call, so results never merge with rows from
                    ' earlier calls.
                    dtiData = New clsDtiReceivedItem
                    sdaDataAdapter.Fill(dtiData)
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that it is not wrapped in the
            ' ApplicationException below.
            Throw

        Catch excError As Exception
            ' Every other failure, including a bad parameter name or a SQL error, is rethrown with
            ' a fixed message prefix and the original exception as InnerException.
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        ' This line is reached only after Fill succeeds, so dtiData has been assigned. When no
        ' rows match, the table is empty rather than Nothing.
        Return dtiData
    End Function

    ' *******************************************************************************
    ' * GetDataTableLikeSort: Retrieves data from table, returns data in a typed data table.
    ' *******************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        ' Same filter building as GetDataTableLike, plus a caller-supplied sort string appended at
        ' the end.
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dtiData As clsDtiReceivedItem

        Try
            ' strOrderBy is placed into the SQL text as is, so it is checked first against a
            ' whitelist. The whitelist allows only word characters, brackets, dots, whitespace and
            ' commas, and at least one character is required. For example, "[ReceivedDate] DESC,
            ' [InventoryID]" passes, while an empty string or "ReceivedDate;" fails. A Nothing
            ' value makes Regex.IsMatch throw, and the catch below wraps that exception.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build select query.
            strParamList = New List(Of String)
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            For Each spCurrParameter In aspParams
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                If TypeOf spCurrParameter.Value Is String Then
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                     spCurrParameter.ParameterName)
                Else
                    ' Non-string values are compared with "=". A Guid passed for
                    ' @PurchaseOrderItemID gives "[PurchaseOrderItemID] = @PurchaseOrderItemID".
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                     spCurrParameter.ParameterName)
                End If
            Next spCurrParameter
            If strParamList.Count > 0 Then
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If
            ' ORDER BY has to come after the optional WHERE clause. The whitelist only limits
            ' which characters appear; an unknown column name still reaches the server and fails
            ' there, which the catch then wraps.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dtiData = New clsDtiReceivedItem
                    ' Rows come back in the order the sort string asks for. The typed table keeps
                    ' that order, with no sorting applied on the client side.
                    sdaDataAdapter.Fill(dtiData)
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dtiData
    End Function

    ' *******************************************************************************
    ' * GetDataTable: Retrieves data from table, returns data in a typed data table.
    ' *******************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidiReceivedItemID As Guid) As clsDtiReceivedItem
        Dim strSQL As String
        Dim dtiData As clsDtiReceivedItem

        ' This function looks up a single ID. Its only placeholder is fixed, so no parameter-name
        ' checks are needed.
        Try
            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] " & _
                     "WHERE [iReceivedItemID] = @iReceivedItemID"
            ' AddWithValue infers the SQL type uniqueidentifier from the Guid. Guid.Empty is
            ' searched for like any other value and normally yields an empty table.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dtiData = New clsDtiReceivedItem
                    ' If no row has this ID, the table returned is empty. Callers have to test
                    ' Rows.Count, not compare the result to Nothing.
                    sdaDataAdapter.Fill(dtiData)
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            ' As in the other functions, a thread abort passes through unwrapped.
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dtiData
    End Function

    ' *******************************************************************************
    ' * GetDataTableSort: Retrieves data from table, returns data in a typed data table.
    ' *******************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidiReceivedItemID As Guid) As clsDtiReceivedItem
        Dim strSQL As String
        Dim dtiData As clsDtiReceivedItem

        ' The sort check runs inside the Try, so an invalid sort string surfaces as the wrapped
        ' ApplicationException, just like a database error.
        Try
            ' This is the same whitelist as in GetDataTableLikeSort. With a single-ID filter, the
            ' sort only matters if several rows share the ID.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] " & _
                     "WHERE [iReceivedItemID] = @iReceivedItemID ORDER BY " & strOrderBy
            ' The ORDER BY is already part of strSQL, built after the WHERE clause, so the SQL
            ' text is complete before the command is created.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dtiData = New clsDtiReceivedItem
                    sdaDataAdapter.Fill(dtiData)
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dtiData
    End Function


    ' *******************************************************************************
    ' * GetDataSet: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Overloads Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiReceivedItem
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This overload has no filter and no parameters, so it always reads the whole table.
        Try
            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"
            ' No parameters are added, because the SQL text contains no placeholders.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' Rows are loaded into the data set's table named "iReceivedItem". Fill
                    ' creates a table of that name if the set does not already define one, so the
                    ' name must match the typed set's table for its schema to apply.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        ' The whole set is returned, and its "iReceivedItem" table holds the rows read.
        Return dsiData
    End Function

    ' *******************************************************************************
    ' * GetDataSetSort: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiReceivedItem
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        Try
            ' This is the same sort whitelist as the table-returning functions, applied before any
            ' SQL is built.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] ORDER BY " & strOrderBy
            ' The sorted full-table query runs with no parameters.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' Results go into the same table name as the unsorted overload, so callers
                    ' read both results the same way.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function


    ' *******************************************************************************
    ' * GetDataSet: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Overloads Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This overload filters on exact equality only; see the comparison built in the loop.
        Try
            ' Build select query.
            strParamList = New List(Of String)
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            ' Every parameter still needs the leading "@", checked the same way as in the LIKE
            ' variants.
            For Each spCurrParameter In aspParams
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                ' Unlike the LIKE functions, strings are also compared with "=". A value of "A%"
                ' matches only the literal text "A%", not values that start with "A".
                strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                 spCurrParameter.ParameterName)
            Next spCurrParameter
            ' With no parameters, this overload returns the same rows as GetDataSet(scConnection).
            If strParamList.Count > 0 Then
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If

            ' The command text now holds one placeholder per parameter. The same parameter objects
            ' are then added to the command, so each name in the SQL finds its value.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' Matching rows fill the "iReceivedItem" table of a new set. No match leaves
                    ' that table empty.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function

    ' *******************************************************************************
    ' * GetDataSetSort: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        Try
            ' The sort string is checked before any parameter names are validated. A bad sort
            ' string is therefore reported even when a parameter is also bad.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build select query.
            strParamList = New List(Of String)
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            For Each spCurrParameter In aspParams
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                ' Every condition here is an exact match, strings included, just as in the
                ' unsorted equality overload.
                strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                 spCurrParameter.ParameterName)
            Next spCurrParameter
            If strParamList.Count > 0 Then
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If
            ' The clause order is WHERE, then ORDER BY. With no parameters, the result is "SELECT
            ' ... FROM [iReceivedItem] ORDER BY ...".
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' The filled set uses the same table name as the other data set functions.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function


    ' *******************************************************************************
    ' * GetDataSetLike: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Overloads Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This is the data set counterpart of GetDataTableLike. The same parameters give the same
        ' rows, returned in a set instead of a table.
        Try
            ' Build select query.
            strParamList = New List(Of String)
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            For Each spCurrParameter In aspParams
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                ' String values use LIKE, so wildcards such as "%" and "_" in the value are
                ' pattern characters, not literals.
                If TypeOf spCurrParameter.Value Is String Then
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                     spCurrParameter.ParameterName)
                Else
                    ' Non-string values, including Nothing and DBNull, use "=".
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                     spCurrParameter.ParameterName)
                End If
            Next spCurrParameter
            If strParamList.Count > 0 Then
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' The rows land in the set's "iReceivedItem" table, not in a separately
                    ' returned table.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function

    ' *******************************************************************************
    ' * GetDataSetLikeSort: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Overloads Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        ' Declare variables
        Dim strParamList As List(Of String)
        Dim spCurrParameter As SqlParameter
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This is the set version of GetDataTableLikeSort: LIKE filtering plus the whitelisted
        ' sort string.
        Try
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build select query.
            strParamList = New List(Of String)
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                     "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem]"

            For Each spCurrParameter In aspParams
                If Not spCurrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spCurrParameter.ParameterName)
                End If
                ' The choice between LIKE and "=" depends on each parameter's runtime Value type,
                ' not on its declared SqlDbType.
                If TypeOf spCurrParameter.Value Is String Then
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                                     spCurrParameter.ParameterName)
                Else
                    strParamList.Add("[" & spCurrParameter.ParameterName.Trim("@"c) & "] = " & _
                                     spCurrParameter.ParameterName)
                End If
            Next spCurrParameter
            If strParamList.Count > 0 Then
                strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
            End If
            ' The sort string is appended after the whole WHERE clause. A sort string that passes
            ' the whitelist but names no real column makes the server reject the query.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' A new set is filled every call, so sorted results are never mixed with
                    ' earlier ones.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function


    ' *******************************************************************************
    ' * GetDataSet: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Overloads Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidiReceivedItemID As Guid) As clsDsiReceivedItem
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This function looks up one ID, like GetDataTable, but returns the row inside a data set.
        Try
            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] " & _
                     "WHERE [iReceivedItemID] = @iReceivedItemID"
            ' The single fixed placeholder is filled from the Guid argument. No caller-supplied
            ' parameter names are involved.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' If no row has this ID, the set's "iReceivedItem" table is empty.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function

    ' *******************************************************************************
    ' * GetDataSetSort: Retrieves data from table, returns data in a typed data set.
    ' *******************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidiReceivedItemID As Guid) As clsDsiReceivedItem
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        Try
            ' This is the same whitelist check as the other sorted functions, run before the SQL
            ' text is built.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] " & _
                     "WHERE [iReceivedItemID] = @iReceivedItemID ORDER BY " & strOrderBy
            ' The WHERE and ORDER BY are already combined in strSQL, so only the ID parameter has
            ' to be added.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiReceivedItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        Return dsiData
    End Function


    ' *******************************************************************************
    ' * GetRecord: Retrieves a single record.  Used when modifying an existing record.
    ' *******************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidiReceivedItemID As Guid) As clsDsiReceivedItem
        Dim strSQL As String
        Dim dsiData As clsDsiReceivedItem

        ' This runs the same query as GetDataSet(scConnection, guidiReceivedItemID) and fills the
        ' same table name. Only the prefix in a failure message differs.
        Try
            ' Build the select string.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], " & _
                           "[ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] " & _
                     "FROM [iReceivedItem] " & _
                     "WHERE [iReceivedItemID] = @iReceivedItemID"
            ' The ID is passed as a parameter, so the same command text serves any ID.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameters to the command.
                cmdToExecute.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                ' Fill the data adapter.
                Using sdaDataAdapter = New SqlDataAdapter(cmdToExecute)
                    dsiData = New clsDsiReceivedItem
                    ' Callers about to modify the row get it inside a new typed set. When the ID
                    ' is not found, that set's table has no rows.
                    sdaDataAdapter.Fill(dsiData, "iReceivedItem")
                End Using
            End Using

        Catch excError As threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' The message prefix names GetRecord, so a caller can tell which entry point failed.
            Throw New ApplicationException("clsDbiReceivedItem.GetRecord: " & _
                                           "Error retrieving data from table ""iReceivedItem"": " & _
                                           excError.Message, excError)
        End Try
        ' The set returned is new to this call, so changes made to it do not affect data from
        ' earlier reads.
        Return dsiData
    End Function

#End Region

End Class
