Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxAddressTypes

#Region "Methods - Get Data (Rows)"
    ''' <summary>Retrieve a single data row from table "xAddressTypes"</summary>
    ''' <param name="lngAddressTypeID">Value(s) for filtering returned data rows</param>
    ''' <returns>A populated <see cref="clsDrxAddressTypes">data row</see> or Nothing if no data found</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataRow(ByVal lngAddressTypeID As Long) As clsDbxAddressTypes.clsDrxAddressTypes

        'Declare a variable to be returned
        Dim drResult As clsDrxAddressTypes = Nothing

        ' A missing ID is not an error here: the method returns Nothing. GetDataTable(Long)
        ' instead returns an empty table for a missing ID.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes] " & _
                "WHERE [AddressTypeID] = @AddressTypeID"

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                ' AddWithValue below infers the parameter type from the Long argument, which
                ' ADO.NET maps to bigint.
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        Using dtData As New clsDtxAddressTypes

                            'Populate data table with rows
                            daData.Fill(dtData)

                            'Populate return variable if we got data back
                            If dtData.Rows.Count > 0 Then
                                ' If more than one row matches, only the first is returned.
                                drResult = CType(dtData.Rows(0), clsDrxAddressTypes)
                            End If
                        End Using   'Dispose of data table
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                ' End Using also closes the connection through Dispose. An exception thrown before
                ' this line still releases the connection.
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            ' ThreadAbortException is caught first and rethrown unchanged. Every other failure is
            ' wrapped with the method name, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return drResult

    End Function   'GetDataRow
#End Region

#Region "Methods - Get Data (Tables)"
#Region "Get All Records"
    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTable() As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        ' dtResult is assigned only inside the Try. Every path either assigns it or throws, so the
        ' result is never Nothing; when there are no rows it is an empty table.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTable

    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        ' CheckOrderBy runs while the command text is built, before the connection opens. An
        ' invalid sort order never reaches the database, and its ArgumentException is wrapped by
        ' the Catch below.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes] " & _
               "ORDER BY " & CheckOrderBy(strOrderBy)

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTableSort
#End Region

#Region "Get Records With Strict Filter"
    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="aspParams">Value(s) for filtering returned data rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            ' Calling with no arguments gives an empty array and therefore no filter. Passing
            ' Nothing as the array makes this loop throw a NullReferenceException, which the Catch
            ' below wraps.
            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    ' This check runs before any connection is opened. The Catch below wraps it,
                    ' so callers receive it as the InnerException of an ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'Append a filter entry for this parameter
                lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                ' All filters must hold at once. Two parameters give " WHERE [AddressTypeName] =
                ' @AddressTypeName AND [AddressTypeShow] = @AddressTypeShow". An empty list leaves
                ' out the WHERE clause, so every row is returned.
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                ' The caller's parameter objects are attached to this command below. ADO.NET
                ' refuses a SqlParameter that already belongs to another command's parameter
                ' collection. Each call therefore needs parameter objects not already added to
                ' some other command.
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            ' This wraps SQL and connection errors and also the missing-"@" exception thrown
            ' above. Callers catching ApplicationException therefore see both kinds of failure the
            ' same way.
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTable

    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <param name="aspParams">Value(s) for filtering returned data rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        ' The sort order is checked inside this Try, after the filters are built and before any
        ' connection opens. A bad sort order therefore reaches callers as the InnerException of an
        ' ApplicationException.
        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'Append a filter entry for this parameter
                lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                ' T-SQL requires WHERE before ORDER BY, so the filter must be appended before the
                ' sort clause below.
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Append the ORDER BY clause
            strSqlCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection opens only after the whole command text has been built and
                ' checked. A malformed filter or sort therefore never costs a round trip.
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTableSort
#End Region

#Region "Get Records with Fuzzy Filter"
    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="aspParams">Value(s) for filtering returned data rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            ' Each String value is matched with LIKE and every other value with "=". The caller
            ' supplies any wildcards: "Bill%" matches names starting with "Bill", while a value
            ' with no wildcard matches only the whole text. A DBNull value is not a String, so it
            ' gets "=". While ANSI_NULLS is on, that comparison matches no rows.
            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                '"Fuzzy" matching option
                If TypeOf spParameter.Value Is String Then
                    'Append a string filter entry for this parameter
                    lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    'Append a literal comparison filter entry for this parameter
                    lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                ' Filters are joined with AND, as in the strict versions. A String name plus a
                ' Boolean flag gives " WHERE [AddressTypeName] LIKE @AddressTypeName AND
                ' [AddressTypeShow] = @AddressTypeShow".
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTableLike

    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <param name="aspParams">Value(s) for filtering returned data rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                '"Fuzzy" matching option
                If TypeOf spParameter.Value Is String Then
                    'Append a string filter entry for this parameter
                    lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    'Append a literal comparison filter entry for this parameter
                    lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Append the ORDER BY clause
            strSqlCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTableLikeSort
#End Region

#Region "Get Records With Strong Filter (Primary Key)"
    ''' <summary>Retrieve data from table "xAddressTypes" as a data table</summary>
    ''' <param name="lngAddressTypeID">Value(s) for filtering returned data rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTable(ByVal lngAddressTypeID As Long) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        ' When the ID is not found, this returns an empty table rather than Nothing as GetDataRow
        ' does.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes] " & _
                "WHERE [AddressTypeID] = @AddressTypeID"

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTable

    ''' <summary>Retrieve data from table "xAddressTypes" as a data table sorted by a specified column</summary>
    ''' <param name="lngAddressTypeID">Value(s) for filtering returned data rows</param>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <returns>A new data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngAddressTypeID As Long) As clsDbxAddressTypes.clsDtxAddressTypes

        'Declare a variable to be returned
        Dim dtResult As clsDtxAddressTypes

        ' The filter keeps only rows with this one ID, so the sort orders only among those rows.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes] " & _
                "WHERE [AddressTypeID] = @AddressTypeID " & _
               "ORDER BY " & CheckOrderBy(strOrderBy)

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create data table
                        dtResult = New clsDtxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dtResult)
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dtResult

    End Function    'GetDataTableSort
#End Region
#End Region

#Region "Methods - Get Data (Datasets)"
#Region "Get All Records"
    ''' <summary>Retrieve data from table "xAddressTypes" as a strong typed data set</summary>
    ''' <returns>A new data set with a data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataSet() As clsDsxAddressTypes

        'Declare a variable to be returned
        Dim dsResult As clsDsxAddressTypes

        ' The adapter below fills the data set table named "xAddressTypes". If the typed data set
        ' has no table by that exact name, the adapter adds a separate untyped table instead.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create and populate the data set
                        dsResult = New clsDsxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dsResult, "xAddressTypes")
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dsResult

    End Function    'GetDataSet

    ''' <summary>Retrieve data from table "xAddressTypes" as a strong typed data set</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <returns>A new data set with a data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxAddressTypes

        'Declare a variable to be returned
        Dim dsResult As clsDsxAddressTypes

        ' CheckOrderBy runs inside this Try, so a rejected sort order is rethrown as an
        ' ApplicationException before any connection opens.
        Try
            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes] " & _
               "ORDER BY " & CheckOrderBy(strOrderBy)

            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create and populate the data set
                        dsResult = New clsDsxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dsResult, "xAddressTypes")
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dsResult

    End Function    'GetDataSetSort
#End Region

#Region "Get Records With Strict Filter"
    ''' <summary>Retrieve data from table "xAddressTypes" as a strong typed data set</summary>
    ''' <param name="aspParams">Value(s) for filtering returned data rows. The column names are taken from the 'ParameterName'</param>
    ''' <returns>A new data set with a data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddressTypes

        'Declare a variable to be returned
        Dim dsResult As clsDsxAddressTypes

        ' Filters are built as in GetDataTable(ParamArray): an equality test on the column named
        ' by each parameter, joined with AND. An empty list returns all rows.
        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'Append a filter entry for this parameter
                lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create and populate the data set
                        dsResult = New clsDsxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dsResult, "xAddressTypes")
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dsResult

    End Function    'GetDataSet

    ''' <summary>Retrieve data from table "xAddressTypes" as a strong typed data set</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <param name="aspParams">Value(s) for filtering returned data rows. The column names are taken from the 'ParameterName'</param>
    ''' <returns>A new data set with a data table filled with data from table "xAddressTypes"</returns>
    ''' <remarks>This method is auto-generated</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAddressTypes

        'Declare a variable to be returned
        Dim dsResult As clsDsxAddressTypes

        ' Filters are appended first and the sort last, because WHERE must precede ORDER BY. Both
        ' the "@" check and the sort check finish before the connection opens.
        Try
            'Create a list of SQL parameters
            Dim lstSqlParams As New List(Of String)

            'Specify a SQL command
            Dim strSqlCmd As String = _
                "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] " & _
               "FROM [xAddressTypes]"

            For Each spParameter As SqlParameter In aspParams
                'Confirm correct parameter format "@ParameterName"
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'Append a filter entry for this parameter
                lstSqlParams.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            'Append WHERE clause if we have search parameters
            If lstSqlParams.Count > 0 Then
                strSqlCmd &= " WHERE " & Join(lstSqlParams.ToArray, " AND ")
            End If
            'Append the ORDER BY clause
            strSqlCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)
            'Create and open a connection to the database
            Using sqlConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSqlCmd, sqlConnection)
                    '-------------------------------------------------------
                    'Set command parameter values from method arguments
                    sqlCommand.Parameters.AddRange(aspParams)

                    '-------------------------------------------------------
                    'Create sql data adapter
                    Using daData As New SqlDataAdapter(sqlCommand)

                        'Create and populate the data set
                        dsResult = New clsDsxAddressTypes

                        'Populate data table with rows
                        daData.Fill(dsResult, "xAddressTypes")
                    End Using       'Dispose of data adapter
                End Using           'Dispose of command
                'Close database connection
                sqlConnection.Close()
            End Using               'Dispose of connection
        Catch taex As Threading.ThreadAbortException
            'Do not log or otherwise handle this exception--simply rethrow it
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
        End Try

        'Return result
        Return dsResult

    End Function    'GetDataSetSort
#End Region

#End Region

#Region "Methods - Sort Order"
    ''' <summary>Confirm that a sort order holds only column names and sort directions</summary>
    ''' <param name="strOrderBy">Sort order for the returned rows</param>
    ''' <returns>The unchanged sort order</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The sort text cannot be sent as a SQL parameter, so it is joined into the command
        ' exactly as given. This pattern admits only a comma-separated list of names. Each name
        ' may carry one "name." qualifier, may be wrapped in square brackets, and may be followed
        ' by ASC or DESC. Leading and trailing blanks are allowed. For example, "[AddressTypeName]
        ' desc, AddressTypeID" passes. "AddressTypeName; SELECT 1", "AddressTypeName ASC DESC", an
        ' empty string and a blank string all throw. Because \w excludes spaces, a bracketed name
        ' with a space in it, such as "[Address Type]", is rejected too. IgnoreCase only matters
        ' for ASC and DESC, since \w already matches both cases. A Nothing argument throws before
        ' the pattern is tried.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If
        ' Only the shape of the text is checked here. A well-formed name that is not a column of
        ' xAddressTypes still reaches SQL Server and fails when the adapter fills. The caller's
        ' Catch then wraps that error in an ApplicationException.
        Return strOrderBy
    End Function    'CheckOrderBy
#End Region

End Class
