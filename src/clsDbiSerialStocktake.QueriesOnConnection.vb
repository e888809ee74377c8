Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiSerialStocktake

    ''' <summary>
    ''' Get matching data from the database for the specified table.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSerialStocktake

        ' The WHERE clause is built first and ORDER BY is appended after it, because SQL requires
        ' that order. strOrderBy must be a valid ORDER BY list for this table. An empty or unknown
        ' value only fails when Fill runs, and the error then comes back wrapped in
        ' ApplicationException.
        Dim dtiSerialStocktake As clsDtiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This check runs inside the Try, so the caller receives it wrapped by the
                    ' general Catch below rather than as a bare exception.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'if a string value we want to use a LIKE in the Where Clause; otherwise just an equals
                If TypeOf spParameter.Value Is String Then
                    ' The column name is the parameter name with its '@' trimmed off, so every
                    ' parameter must be named after a column of iSerialStocktake. Trim removes '@'
                    ' from both ends, so a trailing '@' is dropped as well. A String value is used
                    ' as a LIKE pattern, and without % or _ wildcards it matches only the whole
                    ' value.
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    ' Every non-string value ends up here, including a Value of Nothing or DBNull,
                    ' so such a parameter is compared with '=' and never with LIKE.
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' The filters are combined with AND, so a row must satisfy all of them. For
                ' example, @InventoryID holding a Guid and @SerialStocktakeCode holding "AB%" give
                ' "WHERE [InventoryID] = @InventoryID AND [SerialStocktakeCode] LIKE
                ' @SerialStocktakeCode". An empty parameter list adds no WHERE clause and returns
                ' every row.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'apply the order by clause
            strSQLString &= " ORDER BY " & strOrderBy

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            ' The SqlParameter objects passed in are attached to this command's collection. A
            ' SqlParameter can belong to only one collection, so the same instances cannot be
            ' passed to a second call. Two parameters with the same name produce a server error
            ' when Fill runs.
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the table
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                ' Fill opens the connection if it is closed and closes it again afterwards. A
                ' connection that is already open is left open.
                Using sdaDataAdapter

                    ' create the DataTable 
                    dtiSerialStocktake = New clsDtiSerialStocktake
                    ' fill the DataTable
                    sdaDataAdapter.Fill(dtiSerialStocktake)

                End Using

            End Using

        Catch ex As ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so it reaches the caller unwrapped
            ' instead of being buried inside the ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure, from the '@' check, an explicit Nothing parameter array, bad
            ' column names or SQL errors, comes out as ApplicationException with the original
            ' exception kept as InnerException.
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the table
        Return dtiSerialStocktake

    End Function


    ''' <summary>
    ''' Gets a record from the iSerialStocktake table by a(n) SerialStocktakeID index.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDtiSerialStocktake

        ' dtiSerialStocktake is assigned only inside the Using blocks. Every failure rethrows, so
        ' any path that reaches the Return has already filled it.
        Dim dtiSerialStocktake As clsDtiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                ' AddWithValue with a Guid sends a uniqueidentifier parameter. When no row
                ' matches, the caller gets an empty table rather than Nothing.
                scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)

                'create the DataAdapter & DataTable
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataTable 
                    dtiSerialStocktake = New clsDtiSerialStocktake
                    ' fill the DataTable
                    sdaDataAdapter.Fill(dtiSerialStocktake)

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the table
        Return dtiSerialStocktake

    End Function
    ''' <summary>
    ''' This is the same single-ID lookup as GetDataTable, with strOrderBy appended after the WHERE
    ''' clause. strOrderBy must be a valid ORDER BY list, or Fill fails and the error comes back
    ''' wrapped.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDtiSerialStocktake

        Dim dtiSerialStocktake As clsDtiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID ORDER BY " & strOrderBy
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)

                'create the DataAdapter & DataTable
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataTable 
                    dtiSerialStocktake = New clsDtiSerialStocktake
                    ' fill the DataTable
                    sdaDataAdapter.Fill(dtiSerialStocktake)

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the table
        Return dtiSerialStocktake

    End Function
    ''' <summary>
    ''' Gets all records from the database for the iSerialStocktake table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiSerialStocktake

        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'create the DataAdapter & DataSet
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                ' The table name passed to Fill must be "iSerialStocktake" so that rows land in
                ' the typed table of that name in the dataset. Any other name makes Fill add a
                ' separate table.
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function
    ''' <summary>
    ''' This returns every row with no filter, ordered by strOrderBy. An empty or invalid strOrderBy
    ''' fails only when Fill runs.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiSerialStocktake

        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] ORDER BY " & strOrderBy
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'create the DataAdapter & DataSet
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function


    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        ' Unlike the Like variants, every filter here is compared with '=', including strings. A
        ' '%' or '_' in a string value is therefore matched literally and not as a wildcard.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'in the default routine we always use equals in the Where Clause (for Like, use GetDataSetLike() )
                lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' Filters are joined with AND. An empty parameter list adds no WHERE clause, so
                ' the whole table is returned.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            ' The caller's SqlParameter objects join this command's collection and stay attached
            ' to it, so the same instances cannot be reused in another call.
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the dataset
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using

            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function

    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table, sorted.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        ' All filters use '=' here, as in the unsorted overload, and the result is then ordered by
        ' strOrderBy.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'we always use equals in the Where Clause
                lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' WHERE has to be appended before ORDER BY for the statement to be valid SQL.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'add the orderby clause
            strSQLString &= " ORDER BY " & strOrderBy

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the dataset
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using

            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function

    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table using a LIKE test if the 
    ''' parameter is a string and equals test otherwise.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        ' String parameters become LIKE tests and all other values become '=' tests. The caller
        ' supplies any % or _ wildcards inside the value itself.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'if a string value we want to use a LIKE in the Where Clause; otherwise just an equals
                If TypeOf spParameter.Value Is String Then
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' With no parameters there is no WHERE clause, so every row is returned.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the dataset
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using

            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function

    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table using a LIKE test if the 
    ''' parameter is a string and equals test otherwise, sorted.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        ' This is the same filtering as GetDataSetLike, with strOrderBy appended after the WHERE
        ' clause.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'if a string value we want to use a LIKE in the Where Clause; otherwise just an equals
                If TypeOf spParameter.Value Is String Then
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' WHERE precedes ORDER BY. Changing the order of these two appends produces
                ' invalid SQL.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'add the orderby clause
            strSQLString &= " ORDER BY " & strOrderBy

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the dataset
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using

            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function


    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDsiSerialStocktake

        ' This is the same ID lookup as GetDataTable, but the result goes into the
        ' "iSerialStocktake" table of a typed dataset.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)

                'create the DataAdapter & DataSet
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function
    ''' <summary>
    ''' This is the single-ID lookup into a dataset, with strOrderBy appended after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDsiSerialStocktake

        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID ORDER BY " & strOrderBy
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)

                'create the DataAdapter & DataSet
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function


    ''' <summary>
    ''' Gets a single record from the iSerialStocktake table by a(n) SerialStocktakeID index.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDsiSerialStocktake

        ' The whole dataset is returned. A missing ID leaves its table empty instead of raising an
        ' error, so callers must check the row count themselves.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim strSQLString As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' create the command object and parameters
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                ' The Guid is sent as a uniqueidentifier parameter, and a row matches only on
                ' exact equality.
                scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)

                'create the DataAdapter & DataSet
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' This failure carries the GetRecord prefix, so callers can tell it apart from the
            ' GetDataSet lookups.
            Throw New ApplicationException("clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function


    ''' <summary>
    ''' Gets matching records from the database for the iSerialStocktake table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSerialStocktake

        ' Despite the name, this version applies every filter with '=' and does not limit the
        ' number of rows, so several rows can come back when the filters do not identify a single
        ' record.
        Dim dsiSerialStocktake As clsDsiSerialStocktake

        Dim lstrWherePortion As List(Of String)
        Dim spParameter As SqlParameter

        Dim strSQLString As String = Nothing
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            'first pass, create the Where clause portion(s)
            lstrWherePortion = New List(Of String)
            'initialize the sql statement
            strSQLString = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            'second pass, populate the Where Clause portion(s) and parameter array
            For Each spParameter In aspParams
                'ensure the parameter begins with proper marker (@)
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                'in the default routine we always use equals in the Where Clause
                lstrWherePortion.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            'add the where clause
            If lstrWherePortion.Count > 0 Then
                ' With no parameters, the query returns every row in the table.
                strSQLString &= " WHERE " & Join(lstrWherePortion.ToArray, " AND ")
            End If

            'next we create the command
            scCommand = New SqlClient.SqlCommand(strSQLString, scConnection)
            Using scCommand
                'add the parameters to the command
                scCommand.Parameters.AddRange(aspParams)

                'finally we create the data adapter and fill the dataset
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter

                    ' create the DataSet 
                    dsiSerialStocktake = New clsDsiSerialStocktake
                    ' fill the DataSet
                    sdaDataAdapter.Fill(dsiSerialStocktake, "iSerialStocktake")

                End Using

            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' As in the other routines, the original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' return the dataset
        Return dsiSerialStocktake

    End Function


End Class
