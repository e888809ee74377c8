Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxMobileMenu

    ''' <summary>
    ''' Retrieve a DataSet containing all records from table "xMobileMenu".
    ''' </summary>
    ''' <returns>a DataSet containing all records from table "xMobileMenu".</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsxMobileMenu

        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection stays open. Rows go into the DataSet table named
                    ' "xMobileMenu", and Fill adds a new table if the DataSet has none with that
                    ' name.
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so it is not hidden inside an
            ' ApplicationException. The runtime raises it again at the end of the catch block in
            ' any case.
            Throw
        Catch oEx As Exception
            ' The original exception is kept as InnerException; the message prefix and the table
            ' name identify where the failure arose.
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing all records from table "xMobileMenu", sorted by the specified ORDER BY criteria.
    ''' </summary>
    ''' <param name="strOrderBy">an SQL ORDER BY string.</param>
    ''' <returns>a DataSet containing all records from table "xMobileMenu".</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsxMobileMenu

        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            ' strOrderBy is appended verbatim after "ORDER BY", so it must be valid ORDER BY text
            ' such as "[PrivilegeID] DESC". An empty string leaves a bare ORDER BY, which SQL
            ' Server rejects, and the error surfaces as the wrapped ApplicationException.
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose values match all the search parameters passed to this function.
    ''' </summary>
    ''' <param name="aspParams">free-form array of search parameters
    ''' (pass in as many SqlParameter() objects as necessary).</param>
    ''' <returns>a DataSet containing zero or more records from table "xMobileMenu",
    ''' whose values match all the search parameters passed to this function.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            ' A Nothing entry in aspParams fails on ParameterName and surfaces as the wrapped
            ' ApplicationException. A parameter whose value is DBNull.Value produces "= NULL",
            ' which matches no rows under SQL Server's default ANSI_NULLS setting.
            For Each aspParam In aspParams
                ' This check runs inside the Try, so the ApplicationException raised here is
                ' caught below and wrapped a second time with the method prefix. Callers find the
                ' "missing leading '@'" text in the InnerException.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The column name is the parameter name with '@' trimmed from both ends, so
                ' "@PrivilegeID" gives "[PrivilegeID] = @PrivilegeID". Each parameter name must
                ' therefore match a column of xMobileMenu exactly, or SQL Server rejects the
                ' statement.
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & _
                    aspParam.ParameterName)
            Next   ' aspParam
            ' With an empty aspParams no WHERE clause is added and every row of the table is
            ' returned. Two parameters give "WHERE [PrivilegeID] = @PrivilegeID AND
            ' [MobileMenuMove] = @MobileMenuMove", so all conditions must hold.
            If strWhere.Count > 0 Then
                strGetDataSet = strGetDataSet & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                ' AddRange attaches the caller's SqlParameter objects to this command's
                ' collection, and disposing the command does not detach them. A parameter already
                ' held by one collection cannot be added to another, so pass new SqlParameter
                ' instances on every call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose values match all the search parameters passed to this function,
    ''' and sorted by the specified ORDER BY criteria.
    ''' </summary>
    ''' <param name="strOrderBy">an SQL ORDER BY string.</param>
    ''' <param name="aspParams">free-form array of search parameters
    ''' (pass in as many SqlParameter() objects as necessary).</param>
    ''' <returns>a DataSet containing zero or more records from table "xMobileMenu",
    ''' whose values match all the search parameters passed to this function.</returns>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & _
                    aspParam.ParameterName)
            Next   ' aspParam
            ' The ORDER BY is appended after the WHERE clause, so strOrderBy follows the same
            ' rules as in GetDataSetSort without parameters. An empty aspParams still sorts the
            ' whole table.
            If strWhere.Count > 0 Then
                strGetDataSet = strGetDataSet & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If

            ' add ORDER BY clause
            strGetDataSet = strGetDataSet & " ORDER BY " & strOrderBy

            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                ' The SqlParameter objects become owned by this command, as in GetDataSet; use
                ' fresh instances per call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose values match all the search parameters passed to this function.
    ''' </summary>
    ''' <param name="aspParams">free-form array of search parameters
    ''' (pass in as many SqlParameter() objects as necessary).</param>
    ''' <returns>a DataSet containing zero or more records from table "xMobileMenu",
    ''' whose values match all the search parameters passed to this function.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' LIKE is chosen from the runtime type of Value, not from SqlDbType, and only for
                ' String values. The caller supplies any % or _ wildcards; a string without them
                ' matches only that text. Every other value, including DBNull.Value, is compared
                ' with "=".
                If TypeOf aspParam.Value Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & _
                        aspParam.ParameterName)
                End If
            Next   ' aspParam
            If strWhere.Count > 0 Then
                strGetDataSet = strGetDataSet & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                ' The SqlParameter objects become owned by this command; use fresh instances per
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose values match all the search parameters passed to this function,
    ''' and sorted by the specified ORDER BY criteria.
    ''' </summary>
    ''' <param name="strOrderBy">an SQL ORDER BY string.</param>
    ''' <param name="aspParams">free-form array of search parameters
    ''' (pass in as many SqlParameter() objects as necessary).</param>
    ''' <returns>a DataSet containing zero or more records from table "xMobileMenu",
    ''' whose values match all the search parameters passed to this function.</returns>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' String values get LIKE with caller-supplied wildcards; all other values,
                ' DBNull.Value included, get "=". The decision rests on Value, not SqlDbType.
                If TypeOf aspParam.Value Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & _
                        aspParam.ParameterName)
                End If
            Next   ' aspParam
            If strWhere.Count > 0 Then
                strGetDataSet = strGetDataSet & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If

            ' add ORDER BY clause
            strGetDataSet = strGetDataSet & " ORDER BY " & strOrderBy

            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                ' The SqlParameter objects become owned by this command; use fresh instances per
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose primary key values match supplied values.
    ''' </summary>
    ''' <returns>a DataSet containing one or more records from table "xMobileMenu",
    ''' whose primary key values match supplied values.</returns>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidMobileMenuID As System.Guid) As clsDsxMobileMenu

        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                ' AddWithValue with a Guid sends the value as uniqueidentifier. Guid.Empty is sent
                ' as an ordinary value and only matches a row stored with that key.
                scCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    ' If no row has the key, the returned DataSet holds an empty "xMobileMenu"
                    ' table rather than being Nothing.
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing one or more records from table "xMobileMenu", 
    ''' whose primary key values match supplied values,
    ''' and sorted by the specified ORDER BY criteria.
    ''' </summary>
    ''' <returns>a DataSet containing one or more records from table "xMobileMenu",
    ''' whose primary key values match supplied values.</returns>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidMobileMenuID As System.Guid) As clsDsxMobileMenu

        Dim strGetDataSet As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            ' strOrderBy is appended verbatim after the key condition and must be valid ORDER BY
            ' text; an empty string makes the statement fail.
            strGetDataSet = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strGetDataSet, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataSet: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a DataSet containing a single record from table "xMobileMenu", 
    ''' based on its primary key values.
    ''' </summary>
    ''' <returns>a DataSet containing a single record from table "xMobileMenu", 
    ''' based on its primary key values.</returns>
    ''' <remarks>The DataSet will be empty if a record with the given primary key column values does not exist.</remarks>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidMobileMenuID As System.Guid) As clsDsxMobileMenu

        Dim strGetRecord As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strGetRecord = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu] WHERE [MobileMenuID] = @MobileMenuID"
            scCommand = New SqlCommand(strGetRecord, scConnection)
            Using scCommand
                ' The Guid is passed as a parameter and compared with "=", so at most the rows
                ' with that exact MobileMenuID come back.
                scCommand.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetRecord: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Returns a DataSet containing the records from table "xMobileMenu", 
    ''' based on terms matching all SqlParameter values passed in to this Function.
    ''' </summary>
    ''' <returns>a DataSet containing the matching records, or 0 records</returns>
    ''' <remarks>If no records were found matching the query, this DataSet will be empty</remarks>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetRecord As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetRecord = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Despite the name, this builds the same equality WHERE as GetDataSet with
                ' parameters and returns every matching row, or all rows when aspParams is empty.
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next   ' aspParam
            If strWhere.Count > 0 Then
                strGetRecord = strGetRecord & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strGetRecord, scConnection)
            Using scCommand
                ' The SqlParameter objects become owned by this command; use fresh instances per
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetRecord: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Returns a DataSet containing the records from table "xMobileMenu", 
    ''' based on terms matching all LIKE SqlParameter values passed in to this Function.
    ''' </summary>
    ''' <returns>a DataSet containing the matching records, or 0 records</returns>
    ''' <remarks>If no records were found matching the query, this DataSet will be empty</remarks>
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetRecord As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsDataSet As clsDsxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetRecord = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' String values get LIKE, so a pattern such as "%" can match many rows; all of
                ' them are returned, not just one.
                If TypeOf aspParam.Value Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next   ' aspParam
            If strWhere.Count > 0 Then
                strGetRecord = strGetRecord & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strGetRecord, scConnection)
            Using scCommand
                ' The SqlParameter objects become owned by this command; use fresh instances per
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dsDataSet = New clsDsxMobileMenu
                    sdaAdapter.Fill(dsDataSet, "xMobileMenu")
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetRecord: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Retrieve a single record from table "xMobileMenu", 
    ''' as a disconnected clsDrxMobileMenu object.
    ''' </summary>
    ''' <returns>the first record as a clsDrxMobileMenu object, 
    ''' or Nothing if the table holds no records.</returns>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) As clsDrxMobileMenu

        Dim drrSingleDataRow As clsDrxMobileMenu = Nothing
        Dim strGetDataRow As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtDataTable As clsDtxMobileMenu

        Try
            strGetDataRow = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            ' The command must carry the transaction pending on scConnection, because SqlClient
            ' refuses to run a command without it while a local transaction is open. Pass Nothing
            ' when the connection has no transaction.
            scCommand = New SqlCommand(strGetDataRow, scConnection, stTransaction)
            Using scCommand
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dtDataTable = New clsDtxMobileMenu
                    Using dtDataTable
                        sdaAdapter.Fill(dtDataTable)
                        ' The query has no ORDER BY, so which row comes first is not fixed by the
                        ' statement; any further rows are dropped.
                        If dtDataTable.Rows.Count > 0 Then
                            ' DirectCast depends on clsDtxMobileMenu creating its rows as
                            ' clsDrxMobileMenu. The row still belongs to dtDataTable; disposing
                            ' the table at End Using does not remove it from the table's Rows.
                            drrSingleDataRow = DirectCast(dtDataTable.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using ' dtDataTable
                End Using ' sdaAdapter
            End Using ' scCommand
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataRow: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return drrSingleDataRow

    End Function

    ''' <summary>
    ''' Retrieve a single record from table "xMobileMenu", 
    ''' as a disconnected clsDrxMobileMenu object.
    ''' </summary>
    ''' <returns>a single record as a clsDrxMobileMenu object, 
    ''' or Nothing if no record matches the given parameter values.</returns>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrxMobileMenu

        Dim drrSingleDataRow As clsDrxMobileMenu = Nothing
        Dim strWhere As List(Of String)
        Dim aspParam As SqlParameter
        Dim strGetDataRow As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtDataTable As clsDtxMobileMenu

        Try
            strWhere = New List(Of String)
            strGetDataRow = "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], [MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], [MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] FROM [xMobileMenu]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' With an empty aspParams this matches every row, and only the first one the
                ' server returns is kept.
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next   ' aspParam
            If strWhere.Count > 0 Then
                strGetDataRow = strGetDataRow & " WHERE " & _
                    Join(strWhere.ToArray, " AND ")
            End If
            ' As in the other GetDataRow, stTransaction must be the connection's pending
            ' transaction, or Nothing when there is none.
            scCommand = New SqlCommand(strGetDataRow, scConnection, stTransaction)

            Using scCommand
                ' The SqlParameter objects become owned by this command; use fresh instances per
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dtDataTable = New clsDtxMobileMenu
                    Using dtDataTable
                        sdaAdapter.Fill(dtDataTable)
                        ' Only the first match is returned. If the parameters do not single out
                        ' one row, which row that is depends on the order SQL Server returns them
                        ' in, since the query has no ORDER BY.
                        If dtDataTable.Rows.Count > 0 Then
                            drrSingleDataRow = DirectCast(dtDataTable.Rows(0), clsDrxMobileMenu)
                        End If
                    End Using ' dtDataTable
                End Using
            End Using
        Catch oEx As Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New System.ApplicationException( _
                "clsDbxMobileMenu.GetDataRow: " & _
                "Error retrieving data from table ""xMobileMenu"": " & _
                oEx.Message, oEx)
        End Try

        Return drrSingleDataRow

    End Function

End Class
