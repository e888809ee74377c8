Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPreBuiltTransfer
#Region " GetDataSet Methods "

    '#####################################################################################################################
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing data based on passed parameters
        '
        '       In: strOrderBy: The "ORDER BY" Clause (Without "ORDER BY")
        '           ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the dataset containing the data
        '**********************************************************************
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' The parameter name doubles as the column name, so it must be the column name
                ' with a leading "@". For example, "@ItemID" filters on [ItemID].
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                ' Trim removes every "@" at both ends, so "@ItemID" becomes "[ItemID] = @ItemID".
                ' The "@" form stays as the placeholder that binds to the parameter.
                lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                ' All filters must match together. Two parameters give " WHERE [ItemID] = @ItemID
                ' AND [PreBuiltQuantity] = @PreBuiltQuantity". With no parameters there is no
                ' WHERE and every row is read. The WHERE must be in place before the ORDER BY is
                ' appended below. strOrderBy goes in verbatim, so it must be a valid sort list
                ' such as "[ItemID] DESC"; an empty string leaves a bare ORDER BY that SQL Server
                ' rejects.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Add the order by clause
            strSQL &= " ORDER BY " & strOrderBy

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Fill leaves an already open connection open, so the Using block is what closes
                ' it when an exception escapes.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    ' A SqlParameter can belong to only one command's parameter collection, so
                    ' callers pass new parameter objects on every call rather than reusing them.
                    dbCommand.Parameters.AddRange(aspParams)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetDataSetSort = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetDataSetSort, "iPreBuiltTransfer")
                    End Using
                End Using
                ' An exception skips this line, and the end of the Using block closes the
                ' connection instead.
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The original error is kept as the inner exception. Every dataset overload reports
            ' under the name GetDataSet, so the message alone does not show which overload failed.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function

    '#####################################################################################################################
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing data based on passed parameters
        '
        '       In: ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the dataset containing the data
        '**********************************************************************
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' The same rule applies here: the name without "@" is taken as the column to
                ' filter on.
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                ' Only String values get LIKE. Numbers, dates, Nothing and DBNull all fall through
                ' to "=". A DBNull value gives "= @Name", which matches no rows while ANSI_NULLS
                ' is on.
                If TypeOf prmParam.Value Is String Then
                    ' Wildcards come from the caller's value. "AB%" matches values that start with
                    ' AB; a value with no wildcard matches like an exact comparison.
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                ' Pattern and exact conditions are joined with AND, for example " WHERE [ItemID]
                ' LIKE @ItemID AND [PreBuiltQuantity] = @PreBuiltQuantity".
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' There is no ORDER BY in this query, so the order of the returned rows is not
                ' defined.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    ' These are the caller's own parameter objects. Once added here they belong to
                    ' this command and cannot be added to another one.
                    dbCommand.Parameters.AddRange(aspParams)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetDataSetLike = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetDataSetLike, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The message names GetDataSet, as the other dataset overloads do. The inner exception
            ' carries the SQL Server error.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing data based on passed parameters
        '
        '       In: strOrderBy: The "ORDER BY" Clause (Without "ORDER BY")
        '           ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the dataset containing the data
        '**********************************************************************
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' Each name must carry a leading "@" because it is used both as the column name
                ' and as the placeholder.
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                ' The type of the value, not the column, decides between LIKE and "=". An item
                ' number passed as a String is compared with LIKE.
                If TypeOf prmParam.Value Is String Then
                    ' With LIKE, "%" and "_" in the value act as wildcards, so a literal "%" or
                    ' "_" has to be bracketed by the caller, as in "[%]".
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                ' The WHERE must come before the ORDER BY appended next, because SQL requires that
                ' order.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Add the order by clause
            strSQL &= " ORDER BY " & strOrderBy

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opening the connection before Fill keeps it open for the whole fill. The Using
                ' block closes it on both the normal and the error path.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    dbCommand.Parameters.AddRange(aspParams)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetDataSetLikeSort = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetDataSetLikeSort, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' Failures from building the SQL, opening the connection or filling all end up here,
            ' wrapped with the table name.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetDataSet(ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing data based on passed parameters
        '
        '       In: The primary key field
        '
        '     Return: Returns the dataset containing the data
        '**********************************************************************
        Try
            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID"

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The key is bound as a parameter rather than joined into the SQL text.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    ' AddWithValue with a Long makes a bigint parameter. GetDataSet(3) returns a
                    ' dataset whose table holds the rows with key 3, or no rows at all.
                    dbCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetDataSet = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetDataSet, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' When nothing matches, no exception is raised and the dataset comes back with an
            ' empty table, never Nothing.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function

    '#####################################################################################################################
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing data based on passed parameters
        '
        '       In: strOrderBy: The "ORDER BY" Clause (Without "ORDER BY")
        '           The primary key field
        '
        '     Return: Returns the dataset containing the data
        '**********************************************************************
        Try
            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID ORDER BY " & strOrderBy

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' strOrderBy follows the key filter verbatim and only orders rows that share the
                ' one key value. It must not be empty, or the SQL ends in a bare ORDER BY.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    dbCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetDataSetSort = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetDataSetSort, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The inner exception keeps the original SqlException, including its error number.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function

#End Region 'GetDataSet Methods

#Region " GetRecord Methods "

    '#####################################################################################################################
    Friend Shared Function GetRecord(ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing a single record 
        '
        '       In: lngPreBuiltTransferID: The primary key field.
        '
        '          Eg: 
        '             GetRecord(3)
        '     Return: Returns the dataset containing the record
        '**********************************************************************
        Try
            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID"

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The query matches GetDataSet(Long). GetRecord(3) fills the rows with key 3 into
                ' a new dataset.
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    dbCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetRecord = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetRecord, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The message names GetRecord for every GetRecord overload.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing a single record 
        '
        '       In: ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the dataset containing the record
        '**********************************************************************
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' The name minus "@" is the column, so "@PreBuiltQuantity" filters on
                ' [PreBuiltQuantity].
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                ' Every matching row is filled into the dataset, not only the first. With no
                ' parameters the whole table is read.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    dbCommand.Parameters.AddRange(aspParams)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetRecord = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetRecord, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' Callers get an ApplicationException with the SQL error as its inner exception.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Retrieves a dataset containing a single record 
        '
        '       In: ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the dataset containing the record
        '**********************************************************************
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' An empty parameter name fails this check, because "" does not start with "@".
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                ' String values are matched with LIKE and all other values with "="; each
                ' parameter picks its operator independently.
                If TypeOf prmParam.Value Is String Then
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Setup the database connection and command, adding the parameters
            Using dbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                dbConnection.Open()
                Using dbCommand As New SqlCommand(strSQL, dbConnection)
                    dbCommand.Parameters.AddRange(aspParams)

                    'Create a new SqlDataAdapter for the dataset
                    Using daTable As New SqlDataAdapter(dbCommand)
                        'Create the dataset object which will be returned
                        GetRecordLike = New clsDsiPreBuiltTransfer

                        'Fill the dataset with the table data
                        daTable.Fill(GetRecordLike, "iPreBuiltTransfer")
                    End Using
                End Using
                dbConnection.Close()
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' Failures in GetRecordLike are reported under the name GetRecord.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
#End Region 'GetRecord Methods

#Region " GetDataRow Methods "

    '#####################################################################################################################
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Returns a single DataRowItem 
        '
        '       In: scConnection: The SqlConnection object
        '
        '     Return: Returns the DataRowItem
        '**********************************************************************
        GetDataRow = Nothing
        ' The result stays Nothing when the table has no rows. The caller owns scConnection: it is
        ' neither opened, closed nor disposed here. Fill opens a closed connection for the call
        ' and closes it again, and it leaves an open connection open. Without ORDER BY, which row
        ' comes first is not defined.
        Try
            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'Setup the database command
            Using dbCommand As New SqlCommand(strSQL, scConnection)
                'Create a new SqlDataAdapter for the datatable
                Using daTable As New SqlDataAdapter(dbCommand)
                    'Create the datatable object which will hold the rows
                    Using dtiRow As New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        'Fill the datatable with the table data
                        daTable.Fill(dtiRow)
                        'Make sure at least 1 row was returned
                        If dtiRow.Rows.Count > 0 Then
                            'Get the datarow object from the first datarow (index=0)
                            GetDataRow = DirectCast(dtiRow.Rows(0), clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The caller's connection is left in whatever state Fill left it; this handler only
            ' wraps the error.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Returns a single DataRowItem
        '
        '       In: scConnection: The SqlConnection object
        '           ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the DataRowItem
        '**********************************************************************
        GetDataRow = Nothing
        ' Nothing is returned when no row matches. When several rows match, only the first is
        ' returned, and without ORDER BY which one that is is not defined.
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                ' Filters follow the same naming rule as the dataset methods: "@" plus the exact
                ' column name.
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                ' All filters are combined with AND. An empty ParamArray reads the whole table and
                ' returns its first row.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Setup the database command, adding the parameters
            Using dbCommand As New SqlCommand(strSQL, scConnection)
                ' The command is given no transaction, so scConnection must not be inside a local
                ' SqlTransaction; SqlClient refuses to run a command on such a connection without
                ' one.
                dbCommand.Parameters.AddRange(aspParams)

                'Create a new SqlDataAdapter for the datatable
                Using daTable As New SqlDataAdapter(dbCommand)
                    'Create the datatable object which will hold the rows
                    Using dtiRow As New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        'Fill the datatable with the table data
                        daTable.Fill(dtiRow)

                        'Make sure at least 1 row was returned
                        If dtiRow.Rows.Count > 0 Then
                            'Get the datarow object from the first datarow (index=0)
                            GetDataRow = DirectCast(dtiRow.Rows(0), clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' The error is wrapped here, and the caller decides what to do with its connection.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function
    '#####################################################################################################################
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Returns a single DataRowItem 
        '
        '       In: scConnection: The SqlConnection object
        '           ParamArray aspParams(): A list of SqlParameter's containing the parameters
        '
        '     Return: Returns the DataRowItem
        '**********************************************************************
        GetDataRowLike = Nothing
        ' The result starts as Nothing, so an empty result and a matched row can be told apart.
        Try
            'Create the list of sql param strings
            Dim lstParams As New List(Of String)

            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            'For each param add an entry to the list
            For Each prmParam As SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)

                ' A String value such as "AB%" gives "[Col] LIKE @Col". Other values give "[Col] =
                ' @Col".
                If TypeOf prmParam.Value Is String Then
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstParams.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next

            'If there are any params add them to the sql
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            'Setup the database command, adding the parameters
            Using dbCommand As New SqlCommand(strSQL, scConnection)
                ' As with the other row methods, the parameters stay owned by this command's
                ' collection after the call.
                dbCommand.Parameters.AddRange(aspParams)

                'Create a new SqlDataAdapter for the datatable
                Using daTable As New SqlDataAdapter(dbCommand)
                    'Create the datatable object which will hold the rows
                    Using dtiTable As New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer

                        'Fill the datatable with the table data
                        daTable.Fill(dtiTable)

                        'Make sure at least 1 row was returned
                        If dtiTable.Rows.Count > 0 Then
                            'Get the datarow object from the first datarow (index=0)
                            GetDataRowLike = DirectCast(dtiTable.Rows(0), clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' GetDataRowLike failures are reported under the name GetDataRow.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function

    '#####################################################################################################################
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngPreBuiltTransferID As Long) As clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer
        '**********************************************************************
        ' Purpose: Returns a single DataRowItem 
        '
        '       In: scConnection: The SqlConnection object
        '           lngPreBuiltTransferID: The primary key field
        '
        '          Eg: 
        '             GetDataRow(scConnection, 3)
        '     Return: Returns the DataRowItem
        '**********************************************************************
        GetDataRow = Nothing
        ' The result is Nothing when no row has this key.
        Try
            'Create the base select sql  
            Dim strSQL As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID"

            'Setup the database command, adding the parameters
            Using dbCommand As New SqlCommand(strSQL, scConnection)
                ' The key is bound as a bigint. GetDataRow(scConnection, 3) returns the row with
                ' key 3 as a typed row, or Nothing.
                dbCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)

                'Create a new SqlDataAdapter for the datatable
                Using daTable As New SqlDataAdapter(dbCommand)
                    'Create the datatable object which will hold the rows
                    Using dtiTable As New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        'Fill the datatable with the table data
                        daTable.Fill(dtiTable)
                        'Make sure at least 1 row was returned
                        If dtiTable.Rows.Count > 0 Then
                            'Get the datarow object from the first datarow (index=0)
                            GetDataRow = DirectCast(dtiTable.Rows(0), clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using

            'Make sure to catch and throw all ADO errors so that the connection can be closed
        Catch expException As Threading.ThreadAbortException
            'Do not log these, they are thrown in response to redirects and whatnot
            Throw
        Catch expException As Exception
            ' Any failure, including one from a closed or broken caller connection, comes back as
            ' an ApplicationException with the original inner exception.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & expException.Message, expException)
        End Try
    End Function

#End Region 'GetDataRow Methods

End Class
