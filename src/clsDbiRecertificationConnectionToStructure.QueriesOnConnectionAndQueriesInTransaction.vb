#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports CyrofenInventoryBusinessFramework.clsBusinessLogic

#End Region

Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure

#Region " Public Shared Methods "

#Region " GetDataSet "

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the database table. The connection is passed
    ''' in to the method by the data logic layer.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiRecertificationConnectionToStructure

        ' strOrderBy is validated by CheckOrderBy and then appended to the SQL text as is, because
        ' ORDER BY cannot take a SqlParameter.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            ' This check must run before strSQL is built. Nothing else stands between the caller's
            ' string and the command text. An empty or Nothing sort order fails here too.
            CheckOrderBy(strOrderBy)

            ' No WHERE clause, so every row of the table comes back in the requested order. An
            ' empty table gives a dataset with zero rows rather than Nothing.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] ORDER BY " & strOrderBy

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSetSort = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSetSort, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' ThreadAbortException is kept out of the wrap below so callers see the abort itself
            ' rather than an ApplicationException.
            Throw
        Catch ThrownException As Exception
            ' Every other failure, including the sort-order and parameter-name exceptions thrown
            ' inside this Try, comes out as an ApplicationException. The original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the database based on the 
    ''' provided parameters.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved from the database.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the database table. The connection is passed
    ''' in to the method by the data logic layer.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' Each parameter turns into one AND condition. With no parameters there is no WHERE
            ' clause, and the whole table is returned.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' A name without the leading '@' is rejected before any SQL runs. The name
                    ' becomes both the column and the placeholder, so without the '@' the
                    ' placeholder would not bind.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The parameter name without its '@' has to be a real column name. For
                    ' example, "@RecertificationConnectionToStructureIsActive" becomes
                    ' "[RecertificationConnectionToStructureIsActive] =
                    ' @RecertificationConnectionToStructureIsActive". Only the value travels as a
                    ' parameter. Trim removes every leading and trailing '@', so "@@Name" also
                    ' gives "[Name]".
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSet = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSet, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' Same as above: a thread abort is rethrown unwrapped.
            Throw
        Catch ThrownException As Exception
            ' Both the '@' check above and database errors end up here, wrapped in an
            ' ApplicationException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the database based on the 
    ''' provided parameters.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved from the database.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the database table. The connection is passed
    ''' in to the method by the data logic layer.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        ' Same WHERE building as GetDataSet, followed by a validated ORDER BY.
        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' Conditions come before ORDER BY in the text. Keep that order when changing the SQL.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Validation has to stay before the append below. If it fails, no command is created.
            CheckOrderBy(strOrderBy)

            ' For example, "RecertificationConnectionToStructureOrder DESC" gives "... WHERE ...
            ' ORDER BY RecertificationConnectionToStructureOrder DESC".
            strSQL += " ORDER BY " & strOrderBy

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSetSort = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSetSort, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            Throw
        Catch ThrownException As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the database based on the 
    ''' provided parameters. This method is intended to be used specifically for searching data in the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved from the database.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the table. The connection is passed
    ''' in to the method by the data logic layer. Unlike the GetRecord and GetDataSet methods this method is intended to be used
    ''' to retrieve information for the purpose of searching. Therefore any String parameters are formatted as ColumnName LIKE
    ''' ParameterValue instead of the WHERE clauses generated by the GetRecord and GetDataSet which will be formatted as
    ''' ColumnName = ParameterValue. Therefore the WHERE clause generated for a string parameter will make use of wildcard 
    ''' matches if the user provides them in the search parameter whereas the GetRecord and GetDataSet methods will not. The 
    ''' WHERE clause for a non string parameter will be the same as would be generated by the GetRecord and GetDataSet methods.
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        ' String values are matched with LIKE and everything else with =, so the caller chooses
        ' the matching style by the value's type.
        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' With no parameters this returns the whole table, just like GetDataSet.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The check comes before the type test, so a bad name is rejected whatever its
                    ' value.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' The value's own % and _ act as wildcards. A value of "Bolt%" matches every
                    ' row starting with "Bolt". A value with no wildcards matches like equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values use equality. This includes DBNull.Value and Nothing,
                    ' because neither is a String.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSetLike = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSetLike, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            Throw
        Catch ThrownException As Exception
            ' Wrapped like the other readers, with the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the database based on the 
    ''' provided parameters. This method is intended to be used specifically for searching data in the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved from the database.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the table. The connection is passed
    ''' in to the method by the data logic layer. Unlike the GetRecord and GetDataSet methods this method is intended to be used
    ''' to retrieve information for the purpose of searching. Therefore any String parameters are formatted as ColumnName LIKE
    ''' ParameterValue instead of the WHERE clauses generated by the GetRecord and GetDataSet which will be formatted as
    ''' ColumnName = ParameterValue. Therefore the WHERE clause generated for a string parameter will make use of wildcard 
    ''' matches if the user provides them in the search parameter whereas the GetRecord and GetDataSet methods will not. The 
    ''' WHERE clause for a non string parameter will be the same as would be generated by the GetRecord and GetDataSet methods.
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        ' Same as GetDataSetLike, plus a validated ORDER BY after the WHERE clause.
        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Rejected here, then rewrapped by the catch at the end of this method.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' LIKE for String values, so a value containing % or _ matches as a pattern.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Equality for every non-string value, including DBNull.Value.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Must stay ahead of the append below, because strOrderBy goes into the text
            ' unparameterised.
            CheckOrderBy(strOrderBy)

            ' ORDER BY follows the WHERE clause, so the filtered rows are what get sorted.
            strSQL += " ORDER BY " & strOrderBy

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSetLikeSort = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSetLikeSort, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            Throw
        Catch ThrownException As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Looks up by the id column only. When no row matches, it returns a dataset with zero rows
    ''' rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            ' The id travels as a parameter. AddWithValue infers uniqueidentifier from the Guid
            ' type.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the ParameterValue to the Command's Parameters List.
                scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                'Intantiate the DataAdapter using the Command object.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSet = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSet, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' The sort order is still validated here, even though this filters on the id.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            ' Runs before the SQL is built, so a bad sort order never reaches the server.
            CheckOrderBy(strOrderBy)

            ' The id is parameterised. Only the checked strOrderBy is concatenated.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID ORDER BY " & strOrderBy

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the ParameterValue to the Command's Parameters List.
                scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                'Intantiate the DataAdapter using the Command object.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetDataSetSort = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetDataSetSort, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

#End Region

#Region " GetRecord "

    ''' <summary>
    ''' Returns a dataset rather than a single row. If the id is not found, the table in it is
    ''' empty.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            ' Same query as GetDataSet by id. The id is bound as a parameter.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the ParameterValue to the Command's Parameters List.
                scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                'Intantiate the DataAdapter using the Command object.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new clsDsiRecertificationConnectionToStructure object that will be 
                    '  filled with the data from the table.
                    GetRecord = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetRecord, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            ' Other failures are wrapped, with the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Despite the name, this can return many rows, and with no parameters it returns every row in
    ''' the table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' Conditions are joined with AND in the order the parameters are given.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' A name without the leading '@' is rejected before the query runs.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The name without its '@' must be a column of this table.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new DataSet.
                    GetRecord = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetRecord, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiRecertificationConnectionToStructure object filled with the data retrieved from the table. This method is 
    ''' intended to be used specifically for searching data in the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved.</param>
    ''' <returns>clsDsiRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection objects and uses them to retrieve data from the table in the database. The connection is passed
    ''' in to the method by the data logic layer. Unlike the GetRecord and GetDataSet methods this method is intended to be used
    ''' to retrieve information for the purpose of searching. Therefore any String parameters are formatted as ColumnName LIKE
    ''' ParameterValue instead of the WHERE clauses generated by the GetRecord and GetDataSet which will be formatted as
    ''' ColumnName = ParameterValue. Therefore the WHERE clause generated for a string parameter will make use of wildcard 
    ''' matches if the user provides them in the search parameter whereas the GetRecord and GetDataSet methods will not. The 
    ''' WHERE clause for a non string parameter will be the same as would be generated by the GetRecord and GetDataSet methods.
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationConnectionToStructure

        ' Like GetDataSetLike, String values are matched with LIKE and everything else with
        ' equality.
        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' With no parameters this returns every row.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Checked before the value's type is looked at.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' The value's % and _ act as wildcards.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull.Value, use equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Instantiate a new clsDsiRecertificationConnectionToStructure object that will be filled with the data from the table.
                    GetRecordLike = New clsDsiRecertificationConnectionToStructure

                    'Fill the DataSet with the data from the database.
                    sdaDataAdapter.Fill(GetRecordLike, "iRecertificationConnectionToStructure")

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            Throw
        Catch ThrownException As Exception
            ' Failures come out as ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Returns a clsDriRecertificationConnectionToStructure object filled with the data retrieved from the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="stTransaction">A SqlClient.SqlTransaction object.</param>
    ''' <returns>clsDriRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the table. The connection is passed
    ''' in to the method by the data logic layer.
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriRecertificationConnectionToStructure

        ' The command is given stTransaction. SqlClient refuses to run a command on a connection
        ' with a pending local transaction unless the command is enlisted in it. Pass Nothing when
        ' there is none.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            ' There is no WHERE and no ORDER BY, so this query does not decide which row comes
            ' back first.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                'Intantiate the DataAdapter using the Command object.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'The DataTable is wrapped in a using so that we can release the Data Table's resources.
                    Using dtiDataTable As New clsDtiRecertificationConnectionToStructure()

                        'Fill the DataSet with the data from the database.
                        sdaDataAdapter.Fill(dtiDataTable)

                        'If we have at least one row in the table...
                        If dtiDataTable.Rows.Count > 0 Then
                            ' Only the first row is returned. When the table is empty, the
                            ' function returns Nothing. The cast relies on the typed table
                            ' producing rows of this type.
                            GetDataRow = CType(dtiDataTable.Rows(0), clsDriRecertificationConnectionToStructure)
                        End If

                    End Using

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            ' Other failures are wrapped, with the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDriRecertificationConnectionToStructure object filled with the data retrieved from the table.
    ''' </summary>
    ''' <param name="scConnection">A SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects used to select the data to be retrieved.</param>
    ''' <returns>clsDriRecertificationConnectionToStructure object filled with the retrieved data.</returns>
    ''' <remarks>
    ''' This method takes a SqlClient.SqlConnection object and uses it to retrieve data from the table. The connection is passed
    ''' in to the method by the data logic layer.
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationConnectionToStructure

        ' Equality-only filter, read inside the caller's transaction. The first matching row is
        ' returned, or Nothing when no row matches.
        Dim lstWhere As List(Of String)                 'List of individual WHERE clauses for each AND condition.
        Dim strSQL As String                            'The SQL used to retrieve data from the table.

        Try

            'Instantiate the List of individual WHERE clauses for each AND condition. 
            lstWhere = New List(Of String)

            ' With no parameters this reads the whole table and returns its first row.
            strSQL = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            'Loop through the Array adding each individual condition to the List of AND conditions.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Ensure this SQL Parameter object contains a properly formatted Parameter Name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' A name without the leading '@' is rejected before the query runs.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The name without its '@' must be a column of this table.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next spParam

            'If the List of AND conditions has been populated then add it to the basic SQL.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            'The SQL is wrapped in a using so that we can release the command's resources.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                'Add the array of SqlParameters to the Command's Parameter List.
                scCommand.Parameters.AddRange(aspParams)

                'The DataAdapter is wrapped in a using so that we can release the adapter's resources.
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'The DataTable is wrapped in a using so that we can release the Data Table's resources.
                    Using dtiDataTable As New clsDtiRecertificationConnectionToStructure()

                        'Fill the DataSet with the data from the database.
                        sdaDataAdapter.Fill(dtiDataTable)

                        'If we have at least one row in the table...
                        If dtiDataTable.Rows.Count > 0 Then
                            ' Only the first row is used, even if several match. With no match,
                            ' the result is Nothing.
                            GetDataRow = CType(dtiDataTable.Rows(0), clsDriRecertificationConnectionToStructure)
                        End If

                    End Using

                End Using

            End Using

        Catch ThrownException As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ThrownException As Exception
            ' Other failures are wrapped, with the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ThrownException.Message, ThrownException)
        End Try

    End Function

#End Region

#End Region

#Region " Private Shared Methods "

    'Accepts only sort expressions made of the table's own columns, each optionally followed by ASC or DESC.
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)

        ' This list has to match the SELECT column list. A column added to the queries cannot be
        ' sorted on until it is added here.
        Dim astrColumns() As String = {"RecertificationConnectionToStructureID", "RecertificationConnectionToStructure", "RecertificationConnectionToStructureOrder", "RecertificationConnectionToStructureIsActive"}

        ' Terms are separated by commas. Nothing becomes an empty string, which gives one empty
        ' term and is rejected. A trailing comma, as in "A,", is rejected for the same reason.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)

            ' Splitting on any whitespace and dropping empty entries means "Col   DESC" and
            ' "Col\tDESC" both give two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term is either a bare name or a name followed by ASC or DESC, in any case. "Col
            ' ASC DESC" has three parts and is rejected.
            Dim blnValid As Boolean = astrParts.Length = 1 OrElse (astrParts.Length = 2 AndAlso (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)))

            If blnValid Then
                ' The name may be qualified with the table, as in
                ' "[iRecertificationConnectionToStructure].[RecertificationConnectionToStructureOrder]".
                Dim astrNames() As String = astrParts(0).Split("."c)
                ' The last dotted part is the column, compared without its brackets and ignoring
                ' case.
                Dim strColumn As String = StripBrackets(astrNames(astrNames.Length - 1))
                ' At most table.column is allowed, so three-part names are rejected. A qualifier,
                ' when present, must be this table's name.
                blnValid = astrNames.Length <= 2 AndAlso
                    Array.Exists(astrColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) AndAlso
                    (astrNames.Length = 1 OrElse String.Equals(StripBrackets(astrNames(0)), "iRecertificationConnectionToStructure", StringComparison.OrdinalIgnoreCase))
            End If

            ' The whole sort string is reported, not just the failing term.
            If Not blnValid Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

        Next strTerm

    End Sub

    'Removes the square brackets surrounding a quoted identifier.
    Private Shared Function StripBrackets(ByVal strName As String) As String

        ' "[Name]" becomes "Name". "Name" and "[Name" are returned unchanged and then compared as
        ' they are.
        If strName.Length >= 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
            Return strName.Substring(1, strName.Length - 2)
        End If

        Return strName

    End Function

#End Region

End Class
