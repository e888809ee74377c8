' Reads rows of the xAddresses table over a caller-supplied SqlConnection and returns them as a
' typed row, a typed table or a typed DataSet. Each method builds a SELECT that names all nine
' columns, optionally adds a WHERE clause built from the names of the SqlParameters passed in, and
' optionally adds an ORDER BY clause produced by BuildOrderByList. A SqlDataAdapter then runs the
' command and fills the result. BuildOrderByList checks every sort column against mastrSortColumns
' before anything reaches the SQL text. Any failure other than a thread abort is rethrown as an
' ApplicationException, with the original exception kept as the inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddresses


#Region " Get routines that do not have WHERE clauses "


    '''<summary>Generic routine to load a single typed data row like the given collection of parameters.</summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddresses.clsDrxAddresses
        ' Stays Nothing when no row matches, so a missing row gives the caller Nothing rather than
        ' an exception.
        Dim drxReturnedRow As clsDbxAddresses.clsDrxAddresses = Nothing

        Try
            ' One term is built per parameter, and the terms are joined with AND, so every
            ' condition must hold for a row to match.
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                ' The parameter name also serves as the column name once the '@' is removed.
                ' Requiring the prefix keeps the placeholder in the SQL text identical to the name
                ' of the parameter being bound.
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' Only values of type String are compared with LIKE, so any wildcards must be in
                ' the value itself. For example, @AddressLine1 = "12 %" gives "[AddressLine1] LIKE
                ' @AddressLine1", while @SuburbID = 5 gives "[SuburbID] = @SuburbID". A DBNull
                ' value is not a String, so it takes the = branch.
                If TypeOf spParamIterator.Value Is String Then
                    ' Trim removes '@' from both ends. The rest is written in brackets exactly as
                    ' given, so it must name a real xAddresses column, or the server rejects the
                    ' query and the catch below wraps the error.
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] LIKE " & spParamIterator.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
                End If
            Next spParamIterator

            ' With no parameters the WHERE clause is left out and the whole table is queried, so
            ' the first row the server returns becomes the result.
            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to this command. A parameter
                ' that already belongs to another command's collection cannot be added again, so
                ' pass new instances on each call.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    ' Only the first row is kept. The returned row still refers to this table, and
                    ' the other rows go with it.
                    Using dtxTable As New clsDtxAddresses
                        ' Fill opens the connection if it is closed and closes it again afterward.
                        ' A connection that is already open is left open, so the caller decides
                        ' when it closes.
                        adpAdapter.Fill(dtxTable)

                        ' If several rows match, only the first is returned. No ORDER BY is
                        ' applied, so the server decides which row comes first.
                        If dtxTable.Rows.Count > 0 Then drxReturnedRow = CType(dtxTable.Rows(0), clsDbxAddresses.clsDrxAddresses)
                    End Using
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not hidden inside the ApplicationException
            ' built below.
            Throw
        Catch exc As Exception
            ' Everything else is wrapped, including the ApplicationException from the '@' check
            ' above, which then appears as the inner exception.
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return drxReturnedRow
    End Function

    '''<summary>Generic routine to load a single typed data row.</summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngAddressID As Long) As clsDbxAddresses.clsDrxAddresses
        ' Stays Nothing when no row has the given AddressID.
        Dim drxReturnedRow As clsDbxAddresses.clsDrxAddresses = Nothing

        Try
            ' The lookup is by AddressID, the key used by this class's primary-key routines, so at
            ' most one row is expected.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so the key is sent as a
                ' 64-bit integer.
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtxTable As New clsDtxAddresses
                        adpAdapter.Fill(dtxTable)

                        ' A zero-row result leaves the return value as Nothing.
                        If dtxTable.Rows.Count > 0 Then drxReturnedRow = CType(dtxTable.Rows(0), clsDbxAddresses.clsDrxAddresses)
                    End Using
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return drxReturnedRow
    End Function

    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxAddresses.clsDtxAddresses
        ' Assigned only inside the Try block. Any failure leaves the method by throwing, so an
        ' unassigned table is never returned.
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            ' No WHERE and no ORDER BY, so every row is loaded in whatever order the server
            ' returns them.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    ' Created inside the adapter block but not disposed, because it is handed to
                    ' the caller, who owns it from then on.
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    ' When the table holds no rows, the result is an empty table, not Nothing.
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function

    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            ' The sort text passes through BuildOrderByList before any command exists, so a bad
            ' sort expression throws here and the catch below wraps it. For example, "suburbid
            ' desc, AddressID" becomes "ORDER BY [SuburbID] DESC, [AddressID]".
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    ' The rows arrive in the order produced by the ORDER BY list above.
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function


    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            ' The same WHERE building as in GetDataRowLike, except that every term uses equality.
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' Unlike the Like variants, string values are also compared with =. For example,
                ' @AddressLine1 = "1 Main St" matches only that exact text, and a "%" in the value
                ' is compared as a literal character.
                lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
            Next spParamIterator

            If lstWhereClauses.Count > 0 Then
                ' For example, @SuburbID and @StateID give " WHERE [SuburbID] = @SuburbID AND
                ' [StateID] = @StateID".
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' The values bind to the placeholders by name, so the order of the parameter array
                ' does not affect the result.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function

    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            ' Builds the WHERE terms with equality, just like the unsorted GetDataTable overload.
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
            Next spParamIterator

            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause, because SQL requires ORDER BY to come last.
            ' Building the sort list can still throw, after the WHERE terms are built but before
            ' the command is created.
            strSelectSQL &= " ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' Same binding as in the unsorted overload, so the same rule about reusing
                ' parameter objects applies.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function


    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' The same LIKE-or-equals choice as in GetDataRowLike, but every matching row is
                ' kept instead of only the first.
                If TypeOf spParamIterator.Value Is String Then
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] LIKE " & spParamIterator.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
                End If
            Next spParamIterator

            ' With an empty parameter array the whole table is returned, as in the plain
            ' GetDataTable overload.
            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function

    '''<summary>Generic routine to load a typed data table.</summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' String values use LIKE and other values use equality. The sort expression is
                ' validated after these terms are built.
                If TypeOf spParamIterator.Value Is String Then
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] LIKE " & spParamIterator.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
                End If
            Next spParamIterator

            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' A wildcard filter can match many rows, and this ORDER BY sets their order.
            strSelectSQL &= " ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function


#End Region

#Region " Get routines that have WHERE clauses for the Primary Key fields "


    ''' <summary>
    ''' A key lookup that returns a table instead of a row. The result holds zero or one row and is
    ''' never Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngAddressID As Long) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' Sends the key as a 64-bit integer, as GetDataRow does.
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function

    ''' <summary>
    ''' Sorting a single-key result changes little, but BuildOrderByList still validates strOrderBy
    ''' and throws on a bad expression.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngAddressID As Long) As clsDbxAddresses.clsDtxAddresses
        Dim dtxReturnedTable As clsDbxAddresses.clsDtxAddresses

        Try
            ' The sort list is appended after the fixed WHERE clause in the same string.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dtxReturnedTable = New clsDbxAddresses.clsDtxAddresses
                    adpAdapter.Fill(dtxReturnedTable)
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dtxReturnedTable
    End Function


#End Region

#Region " Generic routine to load an untyped data set and data table with the given table name..."

    '''<summary>Generic routine to load a DataSet with the given table name.</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxAddresses
        ' Unlike the table routines, these fill a typed DataSet by table name.
        Dim dsReturnedDataSet As clsDsxAddresses

        Try
            ' The same column list as the table routines, so the DataSet table gets the same nine
            ' columns.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dsReturnedDataSet = New clsDsxAddresses
                    ' Fill writes the rows into the DataSet table named "xAddresses" and creates
                    ' that table if the DataSet does not already contain it. Code that reads the
                    ' result should look the table up by that name.
                    adpAdapter.Fill(dsReturnedDataSet, "xAddresses")
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dsReturnedDataSet
    End Function

    '''<summary>Generic routine to load a DataSet with the given table name.</summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxAddresses
        Dim dsReturnedDataSet As clsDsxAddresses

        Try
            ' The sort text is validated and bracketed before the command is built, as in
            ' GetDataTableSort.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dsReturnedDataSet = New clsDsxAddresses
                    ' Uses the same "xAddresses" table name as GetDataSet, so both return their
                    ' rows in the same place.
                    adpAdapter.Fill(dsReturnedDataSet, "xAddresses")
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dsReturnedDataSet
    End Function


    '''<summary>Generic routine to load a DataSet with the given table name.</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses
        Dim dsReturnedDataSet As clsDsxAddresses

        Try
            Dim lstWhereClauses As New List(Of String)

            ' Same base query, filtered by equality terms built from the parameter names.
            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' Every parameter, string or not, becomes an equality test. There is no LIKE
                ' variant for the DataSet routines.
                lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
            Next spParamIterator

            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                ' The caller's parameter objects are bound here, so they cannot be reused in
                ' another command afterward.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dsReturnedDataSet = New clsDsxAddresses
                    adpAdapter.Fill(dsReturnedDataSet, "xAddresses")
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dsReturnedDataSet
    End Function

    '''<summary>Generic routine to load a DataSet with the given table name.</summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses
        Dim dsReturnedDataSet As clsDsxAddresses

        Try
            Dim lstWhereClauses As New List(Of String)

            Dim strSelectSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            For Each spParamIterator As SqlParameter In aspParams
                If Not spParamIterator.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParamIterator.ParameterName)
                End If

                ' The same equality terms as GetDataSet. The ORDER BY clause is appended after
                ' them below.
                lstWhereClauses.Add("[" & spParamIterator.ParameterName.Trim("@"c) & "] = " & spParamIterator.ParameterName)
            Next spParamIterator

            If lstWhereClauses.Count > 0 Then
                strSelectSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            ' Must follow the WHERE clause. An invalid sort term throws here and is reported
            ' through the GetDataSet error message.
            strSelectSQL &= " ORDER BY " & BuildOrderByList(strOrderBy)

            Using cmdSelect As New SqlCommand(strSelectSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adpAdapter As New SqlDataAdapter(cmdSelect)
                    dsReturnedDataSet = New clsDsxAddresses
                    adpAdapter.Fill(dsReturnedDataSet, "xAddresses")
                End Using
            End Using

        Catch exc As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & exc.Message, exc)
        End Try

        Return dsReturnedDataSet
    End Function

#End Region

    ''' <summary>
    ''' The only column names allowed in ORDER BY. The spelling written into the SQL comes from this
    ''' array rather than from the caller, so the list must stay in step with the SELECT column
    ''' list.
    ''' </summary>
    Private Shared ReadOnly mastrSortColumns() As String = {"AddressID", "AddressLine1", "AddressLine2", "SuburbID", "StateID", "AddressTypeID", "PostcodeID", "CountryID", "CompanyID"}

    '''<summary>Builds the ORDER BY list from a comma separated list of column names, each optionally followed by ASC or DESC.</summary>
    Private Shared Function BuildOrderByList(ByVal strOrderBy As String) As String
        ' Holds one validated, bracketed term per comma-separated piece of strOrderBy.
        Dim lstTerms As New List(Of String)

        ' An empty string splits into a single empty term and is rejected below. So is a trailing
        ' comma, such as "AddressID,". A Nothing argument fails on the Split call.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splits on spaces, tabs and line breaks and drops empty pieces, so "  StateID   DESC
            ' " becomes {"StateID", "DESC"}. A term with more than two words, such as "StateID
            ' DESC X", is rejected.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strColumn As String = astrParts(0)
            ' Strips one pair of surrounding brackets, so "[PostcodeID]" becomes "PostcodeID".
            ' "[]" has length 2 and is left as is, so it then fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' Matching is ordinal and ignores case, so "suburbid" finds "SuburbID", and the
            ' array's spelling is what gets used.
            Dim strMatch As String = Array.Find(mastrSortColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                ' The message shows the column as the caller typed it, brackets included.
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            End If

            ' With no direction the term is left bare, and SQL Server sorts it ascending.
            Dim strDirection As String = String.Empty
            If astrParts.Length = 2 Then
                ' Only ASC or DESC, in any case, is accepted as the second word.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            ' The whitelisted name is bracketed again, so "[postcodeid] desc" becomes
            ' "[PostcodeID] DESC".
            lstTerms.Add("[" & strMatch & "]" & strDirection)
        Next strTerm

        ' For example, "addressline1, [StateID] desc" returns "[AddressLine1], [StateID] DESC",
        ' which is ready to follow "ORDER BY ".
        Return Join(lstTerms.ToArray, ", ")
    End Function

End Class
