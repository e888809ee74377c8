Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#Region " clsDbxAddresses "
Partial Friend NotInheritable Class clsDbxAddresses

#Region " Public - Get Methods "

    ''' <summary>
    ''' Retrieve all records from the table, with no particular order.
    ''' </summary>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSet();</code>
    ''' </remarks>
    Friend Shared Function GetDataSet() As clsDsxAddresses

        '-- Define the SQL command:
        Dim strSQL As String = _
            "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

        ' Any failure inside, from connection or SQL, leaves as ApplicationException with the
        ' original as InnerException. ThreadAbortException is the only exception, and it is
        ' rethrown unchanged.
        Try

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    '-- None

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            ' The prefix plus the original message is the whole text shown to callers; the
            ' original exception stays reachable through InnerException.
            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve all records from the table.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A string to be used in the T:System.Data.SqlClient.SqlCommand text,
    ''' specifying the order in which the records should be returned (not 
    ''' including the "ORDER BY" part of the statement).
    ''' </param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with for instance:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSetSort("strOrderBy");</code>
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxAddresses

        '-- Define the SQL command:
        Dim strSQL As String = _
            "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] ORDER BY " & SafeOrderBy(strOrderBy)

        ' The ORDER BY text was checked before this Try. An invalid sort text therefore leaves as
        ' the ArgumentException from SafeOrderBy and is not wrapped by the catch below.
        Try

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    '-- None

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve rows from the table, filtering using the named parameters.
    ''' </summary>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter[]</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with this sort of code:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSet(new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE cause; change to
        '--     LIKE to do wildcard searches, use &lt; and &gt; for less 
        '--     than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' Every SqlParameter passed in is added to this call's command. ADO.NET lets a
            ' parameter belong to only one command's collection, so the same parameter objects
            ' cannot be passed to a second call.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                ' The same name is written into the SQL text as the placeholder, so it needs the
                ' '@'. Without it the condition would read "[SuburbID] = SuburbID" and compare the
                ' column with itself.
                If Not pParam.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the caller receives it wrapped in a second
                    ' ApplicationException with the table message in front.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' The column name is the parameter name with '@' trimmed from both ends, so
                ' "@SuburbID" gives "[SuburbID] = @SuburbID". Every parameter name must therefore
                ' equal a column of xAddresses, or the server rejects the query. The value stays a
                ' parameter and never enters the SQL text.
                lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' Conditions are joined with AND, so all must hold. Two parameters give "WHERE
                ' [SuburbID] = @SuburbID AND [StateID] = @StateID". With no parameters there is no
                ' WHERE and every row is returned. An aspParams array that is Nothing fails in the
                ' loop above and is reported through the catch.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve rows from the table, filtering using the named parameters.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A string to be used in the T:System.Data.SqlClient.SqlCommand text,
    ''' specifying the order in which the records should be returned (not 
    ''' including the "ORDER BY" part of the statement).
    ''' </param>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter[]</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with something like:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSetSort("strOrderBy", new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE cause; change to
        '--     LIKE to do wildcard searches, use &lt; and &gt; for less 
        '--     than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' The parameters passed in are added to this call's command, so each SqlParameter
            ' object can be passed to only one call.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                ' The '@' is required because the name doubles as the placeholder in the SQL text.
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' "@StateID" yields "[StateID] = @StateID"; the parameter name must match a column
                ' name.
                lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' Unlike the parameterless sort overload, this method checks the sort text inside
                ' the Try. A rejected one reaches the caller as ApplicationException with the
                ' ArgumentException as InnerException.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Add the ORDER BY clause:
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve rows from the table, filtering using the passed parameters.
    ''' </summary>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with this sort of code: 
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSetLike(new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE clause, except for
        '--     strings, which use LIKE to allow for wildcard searches;
        '--     for & less than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' The passed SqlParameter objects become owned by this call's command and cannot be
            ' passed again.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                ' Names without '@' are refused, because the name is written into the SQL as the
                ' placeholder.
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' The operator follows the runtime type of Value, not the column type. A String
                ' uses LIKE, so '%' and '_' in it act as wildcards: "12%" matches values starting
                ' with 12. A literal '%' must be written as "[%]". Any other type, including
                ' DBNull and Nothing, takes the = branch.
                If TypeOf pParam.Value Is String Then
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' Conditions are joined with AND: a LIKE on a string column and an = on an ID
                ' column must both hold.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve rows from the table, filtering using the passed parameters.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A string to be used in the T:System.Data.SqlClient.SqlCommand text,
    ''' specifying the order in which the records should be returned (not 
    ''' including the "ORDER BY" part of the statement).
    ''' </param>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records in the table.
    ''' </returns>
    ''' <remarks>
    ''' Call with for instance:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSetLikeSort("strOrderBy", new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE clause, except for
        '--     strings, which use LIKE to allow for wildcard searches;
        '--     for & less than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' The parameters passed in are added to this call's command, so each can be used in
            ' only one call.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                If TypeOf pParam.Value Is String Then
                    ' A string such as "%Street" matches any AddressLine value ending in Street
                    ' when passed as "@AddressLine1".
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' The sort text is checked after this, inside the Try, so a rejected one arrives
                ' wrapped in ApplicationException.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Add the ORDER BY clause:
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Retrieve a record from the table using its primary key.
    ''' </summary>
    ''' <param name="lngAddressID">
    ''' The primary key of the record to retrieve.
    ''' </param>
    ''' <returns>
    ''' A strongly typed DataSet containing the matching record.
    ''' </returns>
    ''' <remarks>
    ''' Call with:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSet(ExampleID);</code>
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal lngAddressID As Long) As clsDsxAddresses

        '-- Define the SQL command:
        Dim strSQL As String = _
           "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

        ' AddWithValue infers bigint from the Long. A key with no row gives an empty xAddresses
        ' table, not Nothing and not an error.
        Try

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddWithValue("@AddressID", lngAddressID)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve a record from the table using its primary key.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A string to be used in the T:System.Data.SqlClient.SqlCommand text,
    ''' specifying the order in which the records should be returned (not 
    ''' including the "ORDER BY" part of the statement).
    ''' </param>
    ''' <param name="lngAddressID">
    ''' The primary key of the record to retrieve.
    ''' </param>
    ''' <returns>
    ''' A strongly typed DataSet containing the matching record.
    ''' </returns>
    ''' <remarks>
    ''' Call with e.g.:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetDataSetSort("strOrderBy", ExampleID);</code>
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngAddressID As Long) As clsDsxAddresses

        '-- Define the SQL command:
        Dim strSQL As String = _
            "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID ORDER BY " & SafeOrderBy(strOrderBy)

        ' The sort text was checked before this Try, so a rejected one reaches the caller as a
        ' bare ArgumentException. The WHERE on the key returns at most the rows for that one
        ' AddressID, which is all the ORDER BY has to work on.
        Try

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddWithValue("@AddressID", lngAddressID)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataSet: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Retrieve a record from the table using its primary key.
    ''' </summary>
    ''' <param name="lngAddressID">
    ''' The primary key of the record to retrieve.
    ''' </param>
    ''' <returns>
    ''' A strongly typed DataSet containing the matching record.
    ''' </returns>
    ''' <remarks>
    ''' Call with e.g.:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetRecord(ExampleID);</code>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal lngAddressID As Long) As clsDsxAddresses

        '-- Define the SQL command text:
        Dim strSQL As String = _
            "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

        ' This runs the same query as GetDataSet(Long): the result holds zero or one row and is
        ' never Nothing.
        Try

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddWithValue("@AddressID", lngAddressID)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            ' The prefix names GetRecord; InnerException keeps the original error and its stack.
            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetRecord: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve records from the table, filtering using the named parameters.
    ''' </summary>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter[]</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records found matching all
    ''' of the specified filters.
    ''' </returns>
    ''' <remarks>
    ''' Call with this sort of code:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetRecord(new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE cause; change to
        '--     LIKE to do wildcard searches, use &lt; and &gt; for less 
        '--     than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' Every row matching all the parameters is returned, not only one. An empty parameter
            ' list returns the whole table.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                ' A name without '@' is refused here and arrives wrapped in ApplicationException
                ' with the GetRecord prefix.
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' = is used for every type here, so string values get no wildcard matching.
                lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetRecord: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Retrieve records from the table, filtering using the named parameters.
    ''' </summary>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter[]</param>
    ''' <returns>
    ''' A strongly typed DataSet containing the records found matching all
    ''' of the specified filters.
    ''' </returns>
    ''' <remarks>
    ''' Call with this sort of code:
    ''' <code>clsDsxAddresses myDsx = clsDbxAddresses.GetRecordLike(new SqlParameter("@ExampleColumn1", "ValueToMatch1"), new SqlParameter("@ExampleColumn2", "ValueToMatch2"));</code>
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddresses

        '-- As well as returning a dsxAddresses instantiated from DataSet,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE clause, except for
        '--     strings, which use LIKE to allow for wildcard searches;
        '--     for & less than and greater than searching, etc.

        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' Every matching row is returned, not only one, and string values are matched with
            ' LIKE.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' A String Value switches to LIKE, so '%' and '_' in it are wildcards. Nothing and
                ' DBNull take the = branch.
                If TypeOf pParam.Value Is String Then
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' With no parameters the WHERE is left out and the whole table comes back.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Create the database connection:
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                '-- Open the database connection:
                scConnection.Open()

                '-- Create the database command:
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    '-- Assign values to SQL command parameters:
                    scCommand.Parameters.AddRange(aspParams)

                    '-- Create the DataAdapter for the DataSet:
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        '-- Create the container DataSet for the DataAdapter:
                        Dim dsxAddresses As New clsDsxAddresses()

                        '-- Fill the DataSet from the result of the SQL command:
                        sdaDataAdapter.Fill(dsxAddresses, "xAddresses")

                        '-- Return the typed DataSet:
                        Return dsxAddresses

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetRecord: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Retrieve the first record in the table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An existing, open T:System.Data.SqlClient.SqlConnection.
    ''' </param>
    ''' <returns>
    ''' The first clsDrxAddresses data row, or Nothing when the table is empty.
    ''' </returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrxAddresses

        ' The connection belongs to the caller. This method makes no Open, Close or Dispose call
        ' on it, so it is left for the caller to manage.
        Dim drxAddresses As clsDrxAddresses = Nothing

        '-- Define the SQL command:
        Dim strSQL As String = _
           "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

        Try

            '-- Create the database command:
            Using scCommand As New SqlCommand(strSQL, scConnection)

                '-- Assign values to SQL command parameters:
                '-- None

                '-- Create the DataAdapter for the DataTable:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    '-- Create the container DataTable for the DataAdapter:
                    Using dtxAddresses As New clsDtxAddresses()

                        '-- Fill the DataTable from the result of the SQL command:
                        sdaDataAdapter.Fill(dtxAddresses)

                        '-- Return the DataRow:
                        If dtxAddresses.Rows.Count > 0 Then
                            ' Only the first row is kept, although the whole result is read into
                            ' the table first. With no ORDER BY, the server decides which row
                            ' comes first. The cast relies on clsDtxAddresses creating
                            ' clsDrxAddresses rows; any other row type throws
                            ' InvalidCastException, which the catch wraps.
                            drxAddresses = DirectCast(dtxAddresses.Rows(0), clsDrxAddresses)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataRow: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try


        '-- Return the record:
        Return drxAddresses

    End Function
    ''' <summary>
    ''' Retrieve the first record in the table matching the named parameters.
    ''' </summary>
    ''' <param name="scConnection">
    ''' An existing, open T:System.Data.SqlClient.SqlConnection.
    ''' </param>
    ''' <param name="aspParams">T:System.Data.SqlClient.SqlParameter[]</param>
    ''' <returns>
    ''' The first matching clsDrxAddresses data row, or Nothing when none matches.
    ''' </returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxAddresses

        '-- As well as returning a drxAddresses data row,
        '-- this function also does: (showing use of List&lt;&gt;)
        '--   - checks that each passed parameter name start with a '@'
        '--   - makes sure each passed parameter is in the WHERE clause
        '--   - properly handles cases where no parameters are passed
        '--   - uses AND between each condition in the WHERE clause
        '--   - uses = for the condition in the WHERE cause; change to
        '--     LIKE to do wildcard searches, use &lt; and &gt; for less 
        '--     than and greater than searching, etc.

        Dim drxAddresses As clsDrxAddresses = Nothing

        ' The name checks and the query both run inside this Try, so every failure except
        ' ThreadAbortException arrives as ApplicationException with the GetDataRow prefix.
        Try

            '-- Prepare the WHERE clause text:
            Dim lstClause As New List(Of String)
            ' The passed SqlParameter objects become owned by this call's command, so they cannot
            ' be reused in another call.
            Dim pParam As SqlParameter

            '-- Define the SQL command:
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            '-- Add the WHERE clause parameters:
            For Each pParam In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' Every condition here uses =, even for strings, so '%' in a value is matched
                ' literally rather than as a wildcard.
                lstClause.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next

            '-- Append WHERE clause to SQL select command where necessary:
            If lstClause.Count > 0 Then
                ' With no parameters this reads the whole table and keeps only its first row.
                strSQL &= " WHERE " & Join(lstClause.ToArray, " AND ")
            End If

            '-- Create the database command:
            Using scCommand As New SqlCommand(strSQL, scConnection)

                '-- Assign values to SQL command parameters:
                scCommand.Parameters.AddRange(aspParams)

                '-- Create the DataAdapter for the DataTable:
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    '-- Create the container DataTable for the DataAdapter:
                    Using dtxAddresses As New clsDtxAddresses()

                        '-- Fill the DataTable from the result of the SQL command:
                        sdaDataAdapter.Fill(dtxAddresses)

                        '-- Return the DataRow:
                        If dtxAddresses.Rows.Count > 0 Then
                            ' When several rows match, which one is first is left to the server,
                            ' since there is no ORDER BY.
                            drxAddresses = DirectCast(dtxAddresses.Rows(0), clsDrxAddresses)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            '-- Ignore ThreadAbortException; this can occur, 
            '-- for instance, when using Response.End in ASP.Net
            Throw

        Catch exError As System.Exception

            Throw New System.ApplicationException( _
                "clsDbxAddresses.GetDataRow: " & _
                "Error retrieving data from table ""xAddresses"": " & _
                exError.Message, exError)

        End Try


        '-- Return the record:
        Return drxAddresses

    End Function

#End Region ' Public - Get Methods

#Region " Private - Helpers "

    ''' <summary>
    ''' Make sure an ORDER BY text holds only column names, brackets,
    ''' commas, dots and sort directions before it goes into the SQL text.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Empty or Nothing skips the check and is returned as is, which leaves "ORDER BY" with
        ' nothing after it, so the server rejects the command. Any other text must hold only
        ' letters, digits, underscores, whitespace, square brackets, commas and dots. "[SuburbID]
        ' DESC, AddressLine1" passes; any quote, semicolon, dash or parenthesis fails. Digits
        ' pass, so "2 DESC" is accepted and sorts by the second selected column, AddressLine1.
        If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
            ' Callers get this as a bare ArgumentException only where the sort text is built
            ' before the Try. Where it is built inside a Try, it arrives wrapped in
            ' ApplicationException.
            Throw New System.ArgumentException("Invalid ORDER BY clause: " & strOrderBy, "strOrderBy")
        End If
        ' The text goes into the SQL unchanged, with no quoting or bracketing added, so column
        ' names must be written exactly as the SQL should read.
        Return strOrderBy
    End Function

#End Region ' Private - Helpers

End Class
#End Region ' clsDbxAddresses
