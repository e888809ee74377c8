Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiMobileDevice

#Region "SELECT  Methods"

#Region "Get DataSet"

#Region "Get All Records"

    ''' <summary>
    ''' Dynamic select method for returning all records in the table. String values are matched with the "LIKE" operator, all other values with the "=" operator. All records are retrieved unsorted from the table.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested data.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        ' The Return at the end is reached only after Fill succeeds; any failure leaves through
        ' one of the Throw statements, so dsiReturn is never returned unset.
        Dim dsiReturn As clsDsiMobileDevice
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                ' The name must start with '@' because it is used twice: with '@' trimmed it
                ' becomes the column name, and as given it is the placeholder. For example,
                ' "@ContactID" yields "[ContactID] = @ContactID". A name that is not a column of
                ' iMobileDevice passes this check and fails on the server instead.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' If value is a string, then use "LIKE"
                If TypeOf spParam.Value Is String Then
                    ' LIKE uses whatever wildcards the caller put in the value. "Scan%" matches by
                    ' prefix, while a value without '%' or '_' matches only that text.
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' Filters are joined with AND, so a row must meet all of them. With no parameters
            ' there is no WHERE and every row is returned.
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")

            ' No transaction is set on this command, so it throws if scConnection has a pending
            ' local transaction. The overloads that take an SqlTransaction cover that case.
            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                ' Parameters are added only after the text is built. They then belong to this
                ' command's collection, so passing the same SqlParameter instances to another call
                ' makes AddRange throw.
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    ' Fill opens scConnection if it is closed and closes it again afterwards; an
                    ' open connection is left open. Rows go into the DataSet table named
                    ' "iMobileDevice", which Fill creates if the DataSet has no table of that
                    ' name.
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not wrapped in an ApplicationException
            ' like every other failure below.
            Throw
        Catch ex As Exception
            ' The original exception stays as InnerException, so SqlException details such as
            ' error numbers remain available to callers.
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Dynamic select method for returning all records in the table. Once the records are retrieved, they are sorted in the DataSet using the supplied sort expression.
    ''' </summary>
    ''' <param name="strOrderBy">Valid T-SQL expression for sorting the DataRecords and filling the DataSet.</param>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested data.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        ' Unlike the Like overloads, this method compares every filter value with "=", strings
        ' included.
        Dim dsiReturn As clsDsiMobileDevice
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' With "=", a '%' or '_' in a string value is compared literally, not as a
                ' wildcard.
                lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")
            ' strOrderBy is appended as given and must be valid T-SQL over the table's columns,
            ' for example "[MobileDeviceName] DESC". An empty or invalid expression makes the
            ' whole query fail and surface as ApplicationException. It comes after the WHERE
            ' clause, as T-SQL requires.
            strSelect &= " ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                ' The same ownership rule as in GetDataSetLike applies: each SqlParameter instance
                ' can be passed to only one call.
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    ' Sorting is done by the server; Fill adds the rows in the order the query
                    ' returns them.
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Dynamic select method for returning all records in the table. String values are matched with the "LIKE" operator, all other values with the "=" operator. Once the records are retrieved, they are sorted in the DataSet using the supplied sort expression.
    ''' </summary>
    ''' <param name="strOrderBy">Valid T-SQL expression for sorting the DataRecords and filling the DataSet.</param>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested data.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        ' This method combines the LIKE/"=" choice of GetDataSetLike with the server-side sort of
        ' GetDataSetSort.
        Dim dsiReturn As clsDsiMobileDevice
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' If value is a string, then use "LIKE"
                If TypeOf spParam.Value Is String Then
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")
            ' strOrderBy follows the same rules as in GetDataSetSort; an invalid expression fails
            ' the whole query, filters included.
            strSelect &= " ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

#End Region 'Get All Records

#Region "Get single record by primary keys"

    ''' <summary>
    ''' Selects a record from the table using the primary key(s) as a filter. All arguments combine to act as the primary key, and the record with that singular combination of key values will be returned.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="guidMobileDeviceID">Primary key value.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        Dim dsiReturn As clsDsiMobileDevice
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' The key is always bound as a parameter and never concatenated into the text.
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                ' AddWithValue infers the SQL type from the Guid. A key that does not exist yields
                ' a DataSet with an empty table, not an error.
                scSelect.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Selects a record from the table using the primary key(s) as a filter. All arguments combine to act as the primary key, and the record with that singular combination of key values will be returned.
    ''' </summary>
    ''' <param name="strOrderBy">Valid T-SQL expression for sorting the DataRecords and filling the DataSet.</param>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="guidMobileDeviceID">Primary key value.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        Dim dsiReturn As clsDsiMobileDevice
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' Only strOrderBy is concatenated. It must still be a valid expression even though a
            ' key filter leaves little to sort, or the lookup itself fails.
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                scSelect.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Selects a record from the table using the primary key(s) as a filter. All arguments combine to act as the primary key, and the record with that singular combination of key values will be returned.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="guidMobileDeviceID">Primary key value.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidMobileDeviceID As System.Guid) As clsDsiMobileDevice

        ' This runs the same query as GetDataSet(Guid) and also returns a DataSet, not a single
        ' row.
        Dim dsiReturn As clsDsiMobileDevice
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                scSelect.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    ' When no row has this key, the returned DataSet holds an empty table.
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetRecord: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

#End Region 'Get single record by primary keys

#Region "Get single record by all columns"

    ''' <summary>
    ''' Selects a record from the table using the all columns as a filter with the "=" operator. This allows you to retrieve a single record regardless of key values.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        ' Despite the name, every row matching all filters is filled; nothing limits the result to
        ' one record.
        Dim dsiReturn As clsDsiMobileDevice
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Every value uses "=", so string values get no wildcard matching here.
                lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetRecord: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Selects a record from the table using the all columns as a filter depending on the value's DataType. Strings will be used with the "LIKE" operator but other DataTypes will use the "=" operator. This allows you to retrieve a single record regardless of key values.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDsiMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataSet's DataTables will be named either 'iMobileDevice' (for the MobileDevice instance) or the table's name (for the clsDataTable/clsDataRow instances).</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        ' A wildcard value can match several rows, and all of them are returned.
        Dim dsiReturn As clsDsiMobileDevice
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' If value is a string, then use "LIKE"
                If TypeOf spParam.Value Is String Then
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")

            scSelect = New SqlCommand(strSelect, scConnection)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dsiReturn = New clsDsiMobileDevice
                    sdaSelect.Fill(dsiReturn, "iMobileDevice")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetRecord: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dsiReturn

    End Function

#End Region 'Get single record by all columns

#End Region 'Get DataSet

#Region "Get DataRow"

#Region "Get single record by all columns"

    ''' <summary>
    ''' Returns a clsDriMobileDevice containing the first record retrieved by the query.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="stTransaction">Optional. SqlTransaction used to execute the SELECT command.</param>
    ''' <returns>A clsDriMobileDevice representing the record retrieved by the SELECT command.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataRow's table name is "iMobileDevice"</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiMobileDevice.clsDriMobileDevice

        ' This starts as Nothing, which is what callers get when no row is found; callers must
        ' check for it.
        Dim drReturn As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter
        Dim dtiReturn As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' There is no WHERE and no ORDER BY, so the whole table is read and only its first row
            ' is kept.
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' stTransaction may be Nothing. When given, it must be the transaction open on
            ' scConnection, or execution throws.
            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dtiReturn = New clsDbiMobileDevice.clsDtiMobileDevice
                    Using dtiReturn
                        sdaSelect.Fill(dtiReturn)
                        ' Without ORDER BY, which row comes first is not defined. An empty table
                        ' leaves drReturn as Nothing.
                        If dtiReturn.Rows.Count > 0 Then drReturn = dtiReturn.Rows(0)
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function

    ''' <summary>
    ''' Selects a record from the table using the all columns as a filter with the "=" operator. This allows you to retrieve a single record regardless of key values.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="stTransaction">Optional. SqlTransaction used to execute the SELECT command.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDriMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataRow's table name is "iMobileDevice"</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDriMobileDevice

        ' Only one row is returned even when several match the filters.
        Dim drReturn As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter
        Dim dtiReturn As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Every value uses "=", strings included.
                lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dtiReturn = New clsDbiMobileDevice.clsDtiMobileDevice
                    Using dtiReturn
                        sdaSelect.Fill(dtiReturn)
                        ' This keeps the first of possibly several matches, in no defined order,
                        ' or leaves Nothing when none match.
                        If dtiReturn.Rows.Count > 0 Then drReturn = dtiReturn.Rows(0)
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function

    ''' <summary>
    ''' Selects a record from the table using the all columns as a filter depending on the value's DataType. Strings will be used with the "LIKE" operator but other DataTypes will use the "=" operator. This allows you to retrieve a single record regardless of key values.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="stTransaction">Optional. SqlTransaction used to execute the SELECT command.</param>
    ''' <param name="aspParams">Filter values for the query's WHERE clause. If no filter should be applied, this parameter is best omitted or set to 'Nothing'.</param>
    ''' <returns>A clsDriMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataRow's table name is "iMobileDevice"</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDriMobileDevice

        ' String filters use LIKE here, so a broad pattern makes it more likely that several rows
        ' match and only the first is kept.
        Dim drReturn As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim lstAndFilters As New List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter
        Dim dtiReturn As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Iterate through the filter parameter array to build the WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' If value is a string, then use "LIKE"
                If TypeOf spParam.Value Is String Then
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    lstAndFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstAndFilters.Count > 0 Then strSelect &= " WHERE " & Join(lstAndFilters.ToArray, " AND ")

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dtiReturn = New clsDbiMobileDevice.clsDtiMobileDevice
                    Using dtiReturn
                        sdaSelect.Fill(dtiReturn)
                        ' Only the first row read is returned; if the pattern matches nothing, the
                        ' result is Nothing.
                        If dtiReturn.Rows.Count > 0 Then drReturn = dtiReturn.Rows(0)
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function

#End Region 'Get single record by all columns

#Region "Get single record by primary keys"

    ''' <summary>
    ''' Selects a record from the table using the primary key(s) as a filter. All arguments combine to act as the primary key, and the record with that singular combination of key values will be returned.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="stTransaction">Optional. SqlTransaction used to execute the SELECT command.</param>
    ''' <param name="guidMobileDeviceID">Primary key value.</param>
    ''' <returns>A clsDriMobileDevice containing the requested record.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataRow's table name is "iMobileDevice"</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidMobileDeviceID As System.Guid) As clsDbiMobileDevice.clsDriMobileDevice

        ' A key that does not exist returns Nothing rather than throwing.
        Dim drReturn As clsDbiMobileDevice.clsDriMobileDevice = Nothing
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter
        Dim dtiReturn As clsDbiMobileDevice.clsDtiMobileDevice

        Try
            ' The key is bound as a parameter; nothing from the caller is concatenated into this
            ' text.
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                ' AddWithValue binds the Guid as uniqueidentifier.
                scSelect.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dtiReturn = New clsDbiMobileDevice.clsDtiMobileDevice
                    Using dtiReturn
                        sdaSelect.Fill(dtiReturn)
                        ' At most the first row is taken.
                        If dtiReturn.Rows.Count > 0 Then drReturn = dtiReturn.Rows(0)
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataRow: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function

#End Region 'Get single record by primary keys

#End Region 'Get DataRow

#Region "Get DataTable"

    ''' <summary>
    ''' Dynamic select method for returning all records in the table. All records are retrieved unsorted from the table.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection used to query the database.</param>
    ''' <param name="stTransaction">Optional. SqlTransaction used to execute the SELECT command.</param>
    ''' <returns>A clsDtiMobileDevice containing the requested data.</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs during the data retrieval process. The instance will wrap any generated SqlExceptions.</exception>
    ''' <remarks>The DataTable's name will be "iMobileDevice"</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiMobileDevice.clsDtiMobileDevice

        ' Unlike the GetDataRow overloads, this table is not disposed here; it is handed to the
        ' caller, who then owns it.
        Dim dtiReturn As clsDbiMobileDevice.clsDtiMobileDevice
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' There is no filter and no sort, so every row is returned in whatever order the
            ' server delivers them.
            strSelect = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' stTransaction may be Nothing. When given, it must belong to scConnection.
            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    dtiReturn = New clsDbiMobileDevice.clsDtiMobileDevice
                    ' Fill without a table name loads the rows straight into this typed table. An
                    ' empty table is returned, not Nothing, when iMobileDevice has no rows.
                    sdaSelect.Fill(dtiReturn)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

        Return dtiReturn

    End Function

#End Region 'Get DataTable


#End Region 'SELECT Methods

End Class
