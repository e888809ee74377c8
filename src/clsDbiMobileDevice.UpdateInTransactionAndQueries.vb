Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiMobileDevice

#Region "Shared Methods"

#Region "Update Methods"

    ''' <summary>
    ''' Update a record in table "iMobileDevice".
    ''' </summary>
    ''' <param name="scConnection">SQL Connection used in the transaction.  Can be a valid connection or null reference (Nothing in VB).</param>
    ''' <param name="stTransaction">SQL Transaction used in the transaction.  Can be a valid transaction or null reference (Nothing in VB).</param>
    ''' <param name="guidMobileDeviceID">Identifying value used to target Update call.</param>
    ''' <param name="aspParams">Array of Sql Parameters used to update record.</param>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal guidMobileDeviceID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)
        ' One "[Column] = @Column" entry is made per parameter, in the order passed, then joined
        ' with commas into the SET list.
        Dim listUpdate As New List(Of String)
        Dim strSql As String
        Dim spParam As SqlParameter

        Try

            'Load list with each passed parameter.

            For Each spParam In aspParams
                ' The check runs before any SQL is built, so a bad name stops the call without
                ' touching the database.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column name is taken from the parameter name, so "@MobileDeviceName" gives
                ' "[MobileDeviceName] = @MobileDeviceName". Parameter names must therefore match
                ' column names exactly. TrimStart removes only leading "@" characters.
                listUpdate.Add("[" & spParam.ParameterName.TrimStart("@") & "] = " & spParam.ParameterName)
            Next

            'Build SQL to update record.

            strSql = "UPDATE [iMobileDevice] SET " & String.Join(", ", listUpdate.ToArray()) & _
                " WHERE [MobileDeviceID] = @MobileDeviceID"

            ' The connection is used as passed and is never opened or closed here, so
            ' ExecuteNonQuery needs it already open. When a transaction is pending on it,
            ' stTransaction must be that same transaction. With no parameters the SET list is
            ' empty and the server rejects the statement.
            Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Include each passed parameter.

                cmCommand.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID
                ' Leave @MobileDeviceID out of aspParams, because it is added just above. A second
                ' parameter with that name is rejected and would also put the key column into the
                ' SET list. Each SqlParameter can belong to only one command's collection, so pass
                ' new objects on every call; one still attached to an earlier command raises an
                ' exception that is wrapped below.
                cmCommand.Parameters.AddRange(aspParams)

                ' The affected-row count is not read, so an id that matches no row updates nothing
                ' and raises no error.
                cmCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' This is rethrown unchanged so a thread abort is not turned into an
            ' ApplicationException by the general handler below.
            Throw

        Catch ex As Exception

            ' Every other failure, including the parameter name check above, is wrapped with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try
    End Sub

#End Region

#Region "Select Methods"

    ''' <summary>
    ''' Get a single DataRow object from "iMobileDevice" table.  Returns single DataRow or null reference if not
    ''' found.  Always called within a Using statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <returns>Return single DataRow object or null reference (Nothing in VB).</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataRow() As clsDbiMobileDevice.clsDriMobileDevice
        ' This stays Nothing when the table has no rows, and that is what is returned.
        Dim driData As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        Using dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                            ' The whole table is loaded to read one row. Without WHERE or ORDER BY
                            ' the server guarantees no order, so which row comes first is not
                            ' fixed.
                            daAdapter.Fill(dtiData)

                            'Exit if there are no records in table.

                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDbiMobileDevice.clsDriMobileDevice)

                        End Using
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        ' This is Nothing when the table was empty. Otherwise it is the first row read.
        Return driData
    End Function

    ''' <summary>
    ''' Get a single DataRow object from "iMobileDevice" table using the passed parameters to identify the specific 
    ''' record to return.  Returns single DataRow or null reference if not found.  Always called within a Using 
    ''' statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <returns>Return single DataRow object or null reference (Nothing in VB).</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDriMobileDevice
        ' This stays Nothing when no row matches the conditions.
        Dim driData As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        ' The entries are joined with AND, so a row must meet every condition.
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                ' Names must start with "@" because the same name serves as both the column name
                ' and the placeholder.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes "@" from both ends, so "@ContactID" gives "[ContactID] =
                ' @ContactID". Two parameters give "WHERE [MobileDeviceName] = @MobileDeviceName
                ' AND [ContactID] = @ContactID".
                listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        Using dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                            ' With no parameters there is no WHERE clause, and the first row of
                            ' the whole table is returned. When several rows match, only the first
                            ' is kept. Parameter objects must be new to this command, as each
                            ' SqlParameter belongs to one collection only.
                            daAdapter.Fill(dtiData)

                            'Exit if there are no records in table.

                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDbiMobileDevice.clsDriMobileDevice)

                        End Using
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        ' This is Nothing when nothing matched.
        Return driData
    End Function

    ''' <summary>
    ''' Get a single DataRow object from "iMobileDevice" table using the passed parameters to identify the specific 
    ''' record to return.  Returns single DataRow or null reference if not found.  Always called within a Using 
    ''' statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <returns>Return single DataRow object or null reference (Nothing in VB).</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDriMobileDevice
        ' This stays Nothing when no row matches the conditions.
        Dim driData As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                ' Names must start with "@" because the same name serves as both the column name
                ' and the placeholder.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values are compared with LIKE, so the caller supplies any wildcards, as
                ' in "%Phone%". Without a wildcard, LIKE matches the whole value. A "%" or "_"
                ' inside the data is also read as a wildcard.
                If (TypeOf spParam.Value Is String) Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including Nothing and DBNull, fall through to "=". A
                    ' DBNull value matches no row, since comparing with NULL is never true.
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        Using dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                            ' With no parameters there is no WHERE clause. When several rows
                            ' match, only the first is kept, in no guaranteed order.
                            daAdapter.Fill(dtiData)

                            'Exit if there are no records in table.

                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDbiMobileDevice.clsDriMobileDevice)

                        End Using
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        ' This is Nothing when nothing matched.
        Return driData
    End Function

    ''' <summary>
    ''' Get a single DataRow object from table "iMobileDevice".  Returns single DataRow or null reference if not 
    ''' found.  Always called within a Using statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <param name="guidMobileDeviceID">Identifying value used to target Select call.</param>
    ''' <returns>Return single DataRow object or null reference (Nothing in VB).</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataRow(ByVal guidMobileDeviceID As System.Guid) As clsDbiMobileDevice.clsDriMobileDevice
        ' This stays Nothing when the key matches no row.
        Dim driData As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Add passed parameter as AddWithValue("@MobileDeviceID", guidMobileDeviceID) in order to return 
                    'record.

                    cmCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        Using dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                            ' A key that matches no row leaves the table empty, and Nothing is
                            ' returned. The CType cast succeeds only if the table holds rows of
                            ' type clsDriMobileDevice; otherwise InvalidCastException is wrapped
                            ' below.
                            daAdapter.Fill(dtiData)

                            'Exit if there are no records in table.

                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDbiMobileDevice.clsDriMobileDevice)

                        End Using
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        ' This is Nothing when the key matched no row.
        Return driData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice".  Returns empty DataTable if no records found.  Always called within 
    ''' a Using statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTable() As clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' Fill leaves the table empty, never Nothing, when there are no rows.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        ' This is reached only after a successful Fill, because both Catch blocks always throw.
        Return dtiData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice" with ORDER BY clause.  Returns empty DataTable if no records found.  
    ''' Always called within a Using statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause to sort returned data.  Do not include the words "ORDER BY".</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim strSql As String

        Try

            'Allow only column names, brackets, commas, periods and sort keywords in the ORDER BY clause.

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                ' The pattern admits letters, digits, underscore, brackets, whitespace, commas and
                ' periods, so "[MobileDeviceDate] DESC, [MobileDeviceName]" passes. Quotes,
                ' semicolons, hyphens and parentheses fail. The text is appended to the SQL as is,
                ' so every name in it must be a column the server accepts.
                Throw New ApplicationException("Invalid ORDER BY clause.")
            End If

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' The rows come back in the order given by strOrderBy, and the table is
                        ' empty when there are none.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice" using the passed parameters to identify the specific records to 
    ''' return.  Returns empty DataTable if no records found.  Always called within a Using statement to ensure the 
    ''' DataTable is disposed.
    ''' </summary>
    ''' <param name="aspParams">Array of Sql Parameters used to target Select call.</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As _
        clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column name is the parameter name without "@", so "@ContactID" gives
                ' "[ContactID] = @ContactID". All conditions are joined with AND, so a row must
                ' satisfy every one.
                listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' With no parameters there is no WHERE clause and every row is returned.
                        ' An empty result gives an empty table.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice" using the passed parameters to identify the specific records to 
    ''' return with ORDER BY clause.  Returns empty DataTable if no records found.  Always called within a Using 
    ''' statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause to sort returned data.  Do not include the words "ORDER BY".</param>
    ''' <param name="aspParams">Array of Sql Parameters used to target Select call.</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column name is the parameter name without "@", and all conditions are joined
                ' with AND.
                listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Allow only column names, brackets, commas, periods and sort keywords in the ORDER BY clause.

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                ' The check runs after the WHERE list is built but before any connection opens, so
                ' rejected text never reaches the server. The thrown message ends up inside the
                ' wrapping ApplicationException below.
                Throw New ApplicationException("Invalid ORDER BY clause.")
            End If

            'Complete SQL statement with passed ORDER BY clause.

            strSql += " ORDER BY " & strOrderBy

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' Filtering happens before sorting, and an empty result gives an empty
                        ' table.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice" using the passed parameters to identify the specific records to 
    ''' return.  Returns empty DataTable if no records found.  Always called within a Using statement to ensure the 
    ''' DataTable is disposed.
    ''' </summary>
    ''' <param name="aspParams">Array of Sql Parameters used to target Select call.</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As _
        clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values are compared with LIKE, so the caller supplies any wildcards, as
                ' in "%Phone%". Without a wildcard, LIKE matches the whole value.
                If (TypeOf spParam.Value Is String) Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including Nothing and DBNull, use "=". A DBNull value
                    ' matches no row, since comparing with NULL is never true.
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' With no parameters every row is returned. An empty result gives an empty
                        ' table.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

    ''' <summary>
    ''' Get all records in table "iMobileDevice" using the passed parameters to identify the specific records to 
    ''' return with ORDER BY clause.  Returns empty DataTable if no records found.  Always called within a Using 
    ''' statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <param name="aspParams">Array of Sql Parameters used to target Select call.</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As _
        SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim listWhere As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice]"

            'Load list with each passed parameter.

            For Each spParam In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values are compared with LIKE, and the caller supplies any wildcards, as
                ' in "%Phone%". Other values use "=", and DBNull matches no row.
                If (TypeOf spParam.Value Is String) Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    listWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            'Finish SQL statement if parameters were passed.

            If listWhere.Count > 0 Then strSql += " WHERE " & Join(listWhere.ToArray, " AND ")

            'Allow only column names, brackets, commas, periods and sort keywords in the ORDER BY clause.

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                ' The check runs before any connection opens, so rejected text never reaches the
                ' server. The thrown message ends up inside the wrapping ApplicationException
                ' below.
                Throw New ApplicationException("Invalid ORDER BY clause.")
            End If

            'Complete SQL statement with passed ORDER BY clause.

            strSql += " ORDER BY " & strOrderBy

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    'Include each passed parameter.

                    cmCommand.Parameters.AddRange(aspParams)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' Filtering happens before sorting, and an empty result gives an empty
                        ' table.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

    ''' <summary>
    ''' Get a DataTable object from table "iMobileDevice".  Returns empty DataTable if no records found.  
    ''' Always called within a Using statement to ensure the DataTable is disposed.
    ''' </summary>
    ''' <param name="guidMobileDeviceID">Identifying value used to target Select call.</param>
    ''' <returns>Return empty DataTable if no records found.</returns>
    ''' <remarks>Always call within a Try/Catch block.</remarks>
    Friend Shared Function GetDataTable(ByVal guidMobileDeviceID As System.Guid) As _
        clsDbiMobileDevice.clsDtiMobileDevice
        ' The returned table is not disposed here; the caller owns it and disposes it.
        Dim dtiData As clsDbiMobileDevice.clsDtiMobileDevice
        Dim strSql As String

        Try

            'Use private string variable to hold SQL statement.

            strSql = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], " & _
                "[MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            'Create a connection using connection string from project settings.

            Using scConnection = New SqlConnection(gConnectionString)

                'Open connection.

                scConnection.Open()

                'Create a new command object using SQL statement and open connection.

                Using cmCommand = New SqlCommand(strSql, scConnection)

                    ' AddWithValue infers UniqueIdentifier from the Guid, which matches the
                    ' explicit type used in Update.
                    cmCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                    'Create a new adapter to retrieve data.

                    Using daAdapter = New SqlDataAdapter(cmCommand)

                        'Create a data table to hold retrieved data.

                        dtiData = New clsDbiMobileDevice.clsDtiMobileDevice

                        ' The table holds every row with this key and is empty when none match,
                        ' never Nothing.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using

                'Close connection.

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table " & _
                """iMobileDevice"": " & ex.Message, ex)

        End Try

        Return dtiData
    End Function

#End Region

#End Region

End Class
