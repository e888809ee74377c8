Partial Friend NotInheritable Class clsDbxAddresses

    ''' <summary>
    ''' Gets the first record from table "xAddresses" if it exists.
    ''' </summary>
    ''' <returns>The requested record of table "xAddresses" or Nothing.</returns>
    Friend Shared Function GetDataRow() As clsDrxAddresses

        ' With no ORDER BY, the server decides which row comes first, so repeated calls can return
        ' different addresses. Every row is loaded and only the first is kept. drxData stays
        ' Nothing when the table is empty.
        Dim drxData As clsDrxAddresses = Nothing

        ' Any failure in this block, including a failed connection, reaches the caller as an
        ' ApplicationException whose InnerException holds the original error.
        Try

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command for retrieving data from the database.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Create a SQL data adapter for retrieving data into a table from the database.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a table for holding the data.
                        Using dtData As New clsDtxAddresses

                            'Load the data from the database.
                            daSQL.Fill(dtData)

                            'Test that a record was loaded.
                            If (dtData.Rows.Count > 0) Then drxData = dtData.Rows(0)

                        End Using 'dtData

                    End Using 'daSQL

                End Using 'cmSQL

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSQL

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the required address.
        Return drxData

    End Function

    ''' <summary>
    ''' Gets the first record from table "xAddresses" if it exists.
    ''' </summary>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter objects.</param>
    ''' <returns>The requested address or Nothing.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxAddresses

        'Initialise the return value.
        Dim drxData As clsDrxAddresses = Nothing

        ' Stays Nothing when no row matches. When several rows match, the first one the server
        ' returns wins, because no ORDER BY is applied.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' Each parameter name also serves as the column name, so "@SuburbID" yields
            ' "[SuburbID] = @SuburbID". Clauses are joined with AND, so every criterion must hold.
            ' An empty array adds no WHERE clause and matches every row. A name that matches no
            ' column fails only when the query runs.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' The leading "@" is required because the column name is found by trimming it
                    ' off, while the untrimmed name is the placeholder in the SQL text. This is
                    ' thrown inside the Try block, so the caller receives it wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command for retrieving data from the database.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameter for the where clause.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter for retrieving data into a table from the database.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a table for holding the data.
                        Using dtData As New clsDtxAddresses

                            'Load the data from the database.
                            daSQL.Fill(dtData)

                            'Test that a record was loaded.
                            If (dtData.Rows.Count > 0) Then drxData = dtData.Rows(0)

                        End Using 'dtData

                    End Using 'daSQL

                End Using 'cmSQL

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the required address.
        Return drxData

    End Function

    ''' <summary>
    ''' Gets the first record from table "xAddresses" if it exists.
    ''' </summary>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter objects.</param>
    ''' <returns>The requested address or Nothing.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxAddresses

        'Initialise the return value.
        Dim drxData As clsDrxAddresses = Nothing

        ' Works like the parameter version of GetDataRow, but string values are matched with LIKE.
        ' It returns Nothing when nothing matches, and no order is defined among several matches.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' Clauses are joined with AND. An empty array adds no WHERE clause, so the first row
            ' of the whole table is returned.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' Raised inside the Try block, so it reaches the caller wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                If (TypeOf spParam.Value Is String) Then
                    ' String values are matched with LIKE, so the caller supplies any wildcards.
                    ' For example, "%Street%" for "@AddressLine1" matches any first line
                    ' containing "Street". Characters such as "_" and "[" in the value also act as
                    ' pattern characters.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values are compared for equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command for retrieving data from the database.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameter for the where clause.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter for retrieving data into a table from the database.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a table for holding the data.
                        Using dtData As New clsDtxAddresses

                            'Load the data from the database.
                            daSQL.Fill(dtData)

                            'Test that a record was loaded.
                            If (dtData.Rows.Count > 0) Then drxData = dtData.Rows(0)

                        End Using 'dtData

                    End Using 'daSQL

                End Using 'cmSQL

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the required address.
        Return drxData

    End Function

    ''' <summary>
    ''' Loads the row corresponding to the primary key from table "xAddresses" if it exists.
    ''' </summary>
    ''' <param name="lngAddressID">The primary key column "xAddresses.AddressID".</param>
    ''' <returns>The requested row of table "xAddresses" or Nothing.</returns>
    Friend Shared Function GetDataRow(ByVal lngAddressID As Long) As clsDrxAddresses

        'Initialise the return data.
        Dim drxData As clsDrxAddresses = Nothing

        ' AddWithValue takes the SQL type from the Long, so @AddressID is sent as bigint. Returns
        ' Nothing when no row has this AddressID.
        Try

            'Create a SQL command string for retrieving data from the database.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] " & _
                "WHERE [AddressID] = @AddressID"

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the parameters to the SQL command.
                    cmSQL.Parameters.AddWithValue("@AddressID", lngAddressID)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        Using dtData As New clsDtxAddresses

                            'Populate the data table using the SQL data adapter.
                            daSQL.Fill(dtData)

                            'Test if the requested row was retrieved.
                            If (dtData.Rows.Count > 0) Then

                                'Extract the one and only row from the data table.
                                drxData = dtData.Rows(0)

                            End If

                        End Using 'dtData

                    End Using 'daSQL

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the retrieved data.
        Return drxData

    End Function

    ''' <summary>
    ''' Loads all rows from table "xAddresses".
    ''' </summary>
    ''' <returns>All rows of table "xAddresses".</returns>
    Friend Shared Function GetDataTable() As clsDtxAddresses

        ' On success a table is always returned, empty rather than Nothing when there are no rows.
        ' It is created outside a Using block because it is handed back, so the caller owns and
        ' disposes it.
        Dim dtData As clsDtxAddresses = Nothing

        ' Any failure here reaches the caller as an ApplicationException with the original error
        ' as its InnerException.
        Try

            'Create a SQL command string for retrieving data from the database.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSQL

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table to the calling procedure.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads all rows from table "xAddresses" in the specified order.
    ''' </summary>
    ''' <param name="strOrderBy">The order by clause for sorting the results.</param>
    ''' <returns>All rows of table "xAddresses".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxAddresses

        ' The sort clause is pasted into the SQL text, because an ORDER BY cannot be passed as a
        ' parameter. That is why ValidateOrderBy must run before the text is built. The returned
        ' table belongs to the caller.
        Dim dtData As clsDtxAddresses = Nothing

        ' A rejected clause throws before any connection is opened. The caller then sees a message
        ' such as "clsDbxAddresses.GetDataTable: Error retrieving data from table "xAddresses":
        ' Invalid order by clause: AddressID;".
        Try

            'Check the order by clause.
            ValidateOrderBy(strOrderBy)

            'Create a SQL command string for retrieving data from the database.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
                " ORDER BY " & strOrderBy

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSQL

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table to the calling procedure.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads all rows that match the search criteria from table "xAddresses".
    ''' </summary>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter.</param>
    ''' <returns>The rows that match the search criteria from table "xAddresses".</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxAddresses

        ' Returns an empty table rather than Nothing when nothing matches. An empty parameter
        ' array returns every row. AddRange attaches the given SqlParameter objects to this
        ' command, and ADO.NET refuses a parameter that already belongs to another command's
        ' collection. So the same objects cannot be passed to a second call.
        Dim dtData As clsDtxAddresses = Nothing

        ' Parameter-name and connection errors are all wrapped in one ApplicationException.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' Each name becomes both column and placeholder, for example "@CompanyID" gives
            ' "[CompanyID] = @CompanyID". Clauses are combined with AND.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' Raised inside the Try block, so it arrives wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"


            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameters.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSql

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table containing the matching data.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads all rows that match the search criteria from table "xAddresses" in the specified order.
    ''' </summary>
    ''' <param name="strOrderBy">The order by clause for sorting the results.</param>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter.</param>
    ''' <returns>The rows that match the search criteria from table "xAddresses".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxAddresses

        ' Combines exact-match filtering with a validated sort clause. The returned table belongs
        ' to the caller and is empty when nothing matches.
        Dim dtData As clsDtxAddresses = Nothing

        ' ValidateOrderBy runs after the WHERE clause is built but before the connection is
        ' opened. Its exception is wrapped like any other failure here.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' An empty array gives no WHERE clause, so the whole table comes back sorted.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' The "@" is needed because the column name is derived by trimming it, while
                    ' the untrimmed name stays the placeholder.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"


            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Check the order by clause.
            ValidateOrderBy(strOrderBy)

            'Add the order by clause to the SQL command.
            strSelectCmdText &= " ORDER BY " & strOrderBy

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameters.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSql

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table containing the matching data.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads all rows that match the search criteria from table "xAddresses".
    ''' </summary>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter.</param>
    ''' <returns>The rows that match the search criteria from table "xAddresses".</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxAddresses

        ' Like the exact-match GetDataTable, except string values use LIKE patterns. Returns an
        ' empty table when nothing matches, and the caller owns it.
        Dim dtData As clsDtxAddresses = Nothing

        ' Any failure in this block surfaces as an ApplicationException with the original error as
        ' InnerException.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' Clauses are joined with AND. String criteria use LIKE, other values use equality.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' Raised inside the Try block, so it arrives wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                If (TypeOf spParam.Value Is String) Then
                    ' The caller must include wildcards such as "%" in the value. Without them,
                    ' only text that matches the whole pattern is returned.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, such as IDs, are compared exactly, even in this
                    ' pattern-matching variant.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"


            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameters.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSql

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table containing the matching data.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads all rows that match the search criteria from table "xAddresses" in the specified order.
    ''' </summary>
    ''' <param name="strOrderBy">The order by clause for sorting the results.</param>
    ''' <param name="aspParams">The search criteria as an array of SqlParameter.</param>
    ''' <returns>The rows that match the search criteria from table "xAddresses".</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxAddresses

        ' Pattern filtering plus a validated sort clause. The caller owns the returned table.
        Dim dtData As clsDtxAddresses = Nothing

        ' Both the parameter-name check and ValidateOrderBy throw inside this block, so either
        ' reaches the caller wrapped.
        Try

            'Create the where clause.
            Dim lstWhere As New List(Of String)
            ' An empty array gives no WHERE clause, so all rows are returned in the requested
            ' order.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Validate the parameter names.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' Raised inside the Try block, so it arrives wrapped in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the element of the where clause.
                If (TypeOf spParam.Value Is String) Then
                    ' String values become LIKE patterns. For example, "12%" for "@AddressLine1"
                    ' matches lines starting with "12".
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values keep an exact comparison.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next 'spParam

            'Build the SQL command text.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"


            'Add the where clause to the SQL command.
            If (lstWhere.Count > 0) Then strSelectCmdText &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Check the order by clause.
            ValidateOrderBy(strOrderBy)

            'Add the order by clause to the SQL command.
            strSelectCmdText &= " ORDER BY " & strOrderBy

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the query parameters.
                    cmSQL.Parameters.AddRange(aspParams)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSql

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table containing the matching data.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads the row corresponding to the primary key from table "xAddresses".
    ''' </summary>
    ''' <param name="lngAddressID">The primary key column "xAddresses.AddressID".</param>
    ''' <returns>The requested row of table "xAddresses".</returns>
    Friend Shared Function GetDataTable(ByVal lngAddressID As Long) As clsDtxAddresses

        ' Returns an empty table, not Nothing, when no row has this AddressID. The caller owns and
        ' disposes the table.
        Dim dtData As clsDtxAddresses = Nothing

        ' Failures come back as an ApplicationException wrapping the original error.
        Try

            'Create a SQL command string for retrieving data from the database.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] " & _
                "WHERE [AddressID] = @AddressID"

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the parameters to the SQL command.
                    cmSQL.Parameters.AddWithValue("@AddressID", lngAddressID)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSQL

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table to the calling procedure.
        Return dtData

    End Function

    ''' <summary>
    ''' Loads the row corresponding to the primary key from table "xAddresses" in the specified order.
    ''' </summary>
    ''' <param name="strOrderBy">The order by clause for sorting the results.</param>
    ''' <param name="lngAddressID">The primary key column "xAddresses.AddressID".</param>
    ''' <returns>The requested row of table "xAddresses".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngAddressID As Long) As clsDtxAddresses

        ' The sort applies only among the rows that share this AddressID. An invalid clause fails
        ' before any connection is opened.
        Dim dtData As clsDtxAddresses = Nothing

        ' ValidateOrderBy throws inside this block, so a rejected clause arrives wrapped in a
        ' second ApplicationException.
        Try

            'Check the order by clause.
            ValidateOrderBy(strOrderBy)

            'Create a SQL command string for retrieving data from the database.
            Dim strSelectCmdText As String = _
                "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] " & _
                "WHERE [AddressID] = @AddressID" & _
                                " ORDER BY " & strOrderBy

            'Open a SQL connection.
            Using cnSQL As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the SQL connection.
                cnSQL.Open()

                'Create a SQL command based on the SQL command string.
                Using cmSQL As New SqlClient.SqlCommand(strSelectCmdText, cnSQL)

                    'Add the parameters to the SQL command.
                    cmSQL.Parameters.AddWithValue("@AddressID", lngAddressID)

                    'Create a SQL data adapter based on the SQL select command.
                    Using daSQL As New SqlClient.SqlDataAdapter(cmSQL)

                        'Create a data table to contain the retrieved data.
                        dtData = New clsDtxAddresses

                        'Populate the data table using the SQL data adapter.
                        daSQL.Fill(dtData)

                    End Using 'daSQL

                End Using 'cmSql

                'Close the SQL connection.
                cnSQL.Close()

            End Using 'cnSql

        Catch exThreadAbortException As Threading.ThreadAbortException

            'Do not catch an Abort exception.
            Throw

        Catch ex As Exception

            'Throw an error.
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)

        End Try

        'Return the table to the calling procedure.
        Return dtData

    End Function

    ''' <summary>
    ''' Checks that an order by clause holds only column names, each with an optional sort direction.
    ''' </summary>
    ''' <param name="strOrderBy">The order by clause to check.</param>
    Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

        ' A term is an optional one-part prefix ending in ".", then a name, each optionally in
        ' brackets, then an optional ASC or DESC. \w covers only letters, digits and underscore.
        ' So function calls, expressions, quotes, semicolons and comment markers cannot form a
        ' term.
        Dim strTerm As String = "(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?"
        ' The Nothing test must come first, because Regex.IsMatch throws ArgumentNullException on
        ' Nothing, and OrElse skips the call. The ^ and $ anchors make the whole string consist of
        ' comma-separated terms. An empty or blank clause fails because each term needs at least
        ' one word character. "[SuburbID] desc, xAddresses.AddressLine1" passes, since IgnoreCase
        ' accepts "desc". "dbo.xAddresses.AddressID" fails because only one prefix is allowed.
        If (strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "\s*(,\s*" & strTerm & "\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
            ' The rejected clause is included in the message, and the calling method wraps this
            ' exception again.
            Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
        End If

    End Sub

End Class
