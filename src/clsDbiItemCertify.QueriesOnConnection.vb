Option Strict On

Partial Friend NotInheritable Class clsDbiItemCertify
#Region "SELECT"
#Region "GetDataTable Overloads"
#Region "TableAdapter            : iItemCertify"
#Region "Accessor                : (ByVal like clause)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns>clsDtiItemCertify</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                          ByVal scConnection As SqlClient.SqlConnection, _
                                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemCertify
        ' Reads the rows whose columns match the given parameters, strings by pattern and other
        ' values exactly, sorted by strOrderBy. The caller's SqlParameter objects are added to
        ' this command's collection, and SqlClient lets a parameter belong to only one collection
        ' at a time, so pass new ones on each call.
        Try
            Dim alsLikeParams As New List(Of String)        'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter          'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                ' The parameter name without its "@" becomes the column name, so each parameter
                ' must be named after an [iItemCertify] column: "@ItemNo" gives "[ItemNo]". This
                ' throws before any SQL is sent, and the outer Catch wraps the error again.
                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)

                ' Only String values are compared with LIKE, so the caller puts any % or _
                ' wildcards in the value itself; "AB%" matches every ItemNo starting with AB. Any
                ' other type, DBNull included, gets "=". Under SQL Server's default ANSI_NULLS
                ' setting, "= NULL" matches no row.
                If TypeOf spParams.Value Is String Then
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] LIKE " & spParams.ParameterName)
                Else
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)
                End If

            Next
            ' Conditions are joined with AND, so a row must meet every filter. With no parameters
            ' there is no WHERE and the whole table is read. A string @ItemNo and a non-string
            ' @ContactID give "WHERE [ItemNo] LIKE @ItemNo AND [ContactID] = @ContactID".
            If alsLikeParams.Count > 0 Then strSQL &= " WHERE " & Join(alsLikeParams.ToArray, " AND ")

            'Add the ORDER BY parameters
            strSQL &= " ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATATABLE AND FILL WITH DATA
                    Dim dtiReturn As New clsDtiItemCertify
                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection passed in open is left open. When nothing matches, the result is
                    ' an empty table, not Nothing.
                    daAdapter.Fill(dtiReturn)

                    '6. RETURN THE RESULTANT DATA
                    Return dtiReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort keeps its type and stack instead of being wrapped
            ' like the errors below.
            Throw

        Catch ex As Exception
            ' Every other failure, including the "@" and ORDER BY checks, reaches the caller as an
            ' ApplicationException with the original error as InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal xxx)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <returns>clsDtiItemCertify</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidItemCertifyID As Guid) As clsDtiItemCertify
        ' Looks up one ItemCertifyID. An ID with no row yields an empty table rather than Nothing
        ' or an error.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATATABLE AND FILL WITH DATA
                    Dim dtiReturn As New clsDtiItemCertify
                    ' Fill only opens and closes the connection when it arrives closed.
                    daAdapter.Fill(dtiReturn)

                    '6. RETURN THE RESULTANT DATA
                    Return dtiReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <returns>clsDtiItemCertify</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidItemCertifyID As Guid) As clsDtiItemCertify
        ' The ORDER BY text is checked while the query string is built. A bad strOrderBy therefore
        ' throws before any command exists, even though the filter is on a single ID.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATATABLE AND FILL WITH DATA
                    Dim dtiReturn As New clsDtiItemCertify
                    daAdapter.Fill(dtiReturn)

                    '6. RETURN THE RESULTANT DATA
                    Return dtiReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#End Region
#End Region
#Region "GetDataSet Overloads"
#Region "TableAdapter            : iItemCertify"
#Region "Accessor                : (Fetch All)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemCertify
        ' No filter: every row of [iItemCertify] is read into memory in one Fill.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '4. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    ' Rows go into the dataset table named "iItemCertify". Fill uses an existing
                    ' table of that name and otherwise adds a new one, so this name must match the
                    ' typed dataset's table.
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '5. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemCertify
        ' Same full read as GetDataSet, sorted by the checked strOrderBy.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '4. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '5. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal where clause)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Exact-match filters: every value, strings too, is compared with "=". Wildcard characters
        ' in a string are therefore matched as plain characters.
        Try
            Dim alsParams As New List(Of String)         'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter       'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                ' As in the LIKE methods, the name minus "@" must be an [iItemCertify] column.
                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)
                alsParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)

            Next
            ' AND-joined; with no parameters there is no WHERE and every row is returned.
            If alsParams.Count > 0 Then strSQL &= " WHERE " & Join(alsParams.ToArray, " AND ")

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                                    ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Same exact-match filtering as GetDataSet, with the checked ORDER BY appended after the
        ' WHERE clause, the order SQL requires.
        Try
            Dim alsParams As New List(Of String)         'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter       'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                ' The name minus "@" must be an [iItemCertify] column, or this throws before any
                ' SQL runs.
                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)
                alsParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)

            Next
            If alsParams.Count > 0 Then strSQL &= " WHERE " & Join(alsParams.ToArray, " AND ")

            'Add the ORDER BY parameters
            strSQL &= " ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal like clause)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                                    ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Pattern filtering as in GetDataTableLikeSort, but with no ORDER BY, so row order is
        ' whatever the server returns.
        Try
            Dim alsLikeParams As New List(Of String)       'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter           'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)

                ' String values use LIKE, with wildcards supplied in the value; all other values,
                ' DBNull too, use "=".
                If TypeOf spParams.Value Is String Then
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] LIKE " & spParams.ParameterName)
                Else
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)
                End If

            Next
            If alsLikeParams.Count > 0 Then strSQL &= " WHERE " & Join(alsLikeParams.ToArray, " AND ")

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                                        ByVal scConnection As SqlClient.SqlConnection, _
                                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Pattern filtering as in GetDataSetLike, with the checked ORDER BY appended after the
        ' WHERE clause.
        Try
            Dim alsLikeParams As New List(Of String)       'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter           'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)

                ' String values use LIKE, with wildcards supplied in the value; all other values,
                ' DBNull too, use "=".
                If TypeOf spParams.Value Is String Then
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] LIKE " & spParams.ParameterName)
                Else
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)
                End If

            Next
            If alsLikeParams.Count > 0 Then strSQL &= " WHERE " & Join(alsLikeParams.ToArray, " AND ")

            'Add the ORDER BY parameters
            strSQL &= " ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal xxx)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidItemCertifyID As Guid) As clsDsiItemCertify
        ' Single-ID lookup into a dataset; no matching row leaves the "iItemCertify" table empty.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidItemCertifyID As Guid) As clsDsiItemCertify
        ' The sort is checked before the command is built, so a bad strOrderBy throws even when
        ' the ID would match nothing.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID ORDER BY " & CheckItemCertifyOrderBy(strOrderBy)

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    ' Fill only opens and closes the connection when it arrives closed.
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#End Region
#End Region
#Region "GetRecord Overloads"
#Region "TableAdapter            : iItemCertify"
#Region "Accessor                : (ByVal xxx)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Overloads Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidItemCertifyID As Guid) As clsDsiItemCertify
        ' Same query and result as GetDataSet by ID. How many rows come back depends on the
        ' table's keys, not on this method.
        Try
            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' This message names GetRecord, which separates these errors from the GetDataSet ones.
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal where clause)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Overloads Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Every row meeting all the exact filters is returned, not only the first, and no filters
        ' at all returns the whole table.
        Try
            Dim alsParams As New List(Of String)         'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter       'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)
                ' Strings are compared with "=" here, so "AB%" only matches the literal text AB%.
                alsParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)

            Next
            If alsParams.Count > 0 Then strSQL &= " WHERE " & Join(alsParams.ToArray, " AND ")

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#Region "Accessor                : (ByVal like clause)"
#Region "Table Adapter"
#Region "Using comments"
    ''' <summary>
    ''' Retrieve data from the table [iItemCertify]
    ''' </summary>
    Friend Overloads Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCertify
        ' Every row meeting all the filters is returned, strings matched by pattern as in
        ' GetDataSetLike.
        Try
            Dim alsLikeParams As New List(Of String)       'to hold the WHERE clause conditions
            Dim spParams As SqlClient.SqlParameter           'to iterate through the parameter array

            '1. BUILD THE QUERY
            Dim strSQL As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"

            'Add the WHERE clause if there are parameters
            For Each spParams In aspParams

                If Not spParams.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)

                ' String values use LIKE, with wildcards supplied in the value; all other values,
                ' DBNull too, use "=".
                If TypeOf spParams.Value Is String Then
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] LIKE " & spParams.ParameterName)
                Else
                    alsLikeParams.Add("[" & spParams.ParameterName.Trim("@"c) & "] = " & spParams.ParameterName)
                End If

            Next
            If alsLikeParams.Count > 0 Then strSQL &= " WHERE " & Join(alsLikeParams.ToArray, " AND ")

            '2. DEFINE THE DB COMMAND OBJECT
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                '3. SET THE COMMAND OBJECT'S PARAMETERS
                scCommand.Parameters.AddRange(aspParams)

                '4. DEFINE THE DB ADAPTER OBJECT
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    '5. DEFINE THE TYPED DATASET AND FILL WITH DATA
                    Dim dsReturn As New clsDsiItemCertify
                    daAdapter.Fill(dsReturn, "iItemCertify")

                    '6. RETURN THE RESULTANT DATA
                    Return dsReturn

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & ex.Message, ex)

        End Try
    End Function
#End Region
#End Region
#End Region
#End Region
#End Region
#End Region

    ''' <summary>
    ''' Ensure the ORDER BY expression holds only column names, commas and sort directions
    ''' </summary>
    Private Shared Function CheckItemCertifyOrderBy(ByVal strOrderBy As String) As String
        ' One sort key is either a bracketed name with no brackets inside or a bare identifier
        ' that starts with a letter or underscore. It may be dotted into parts and may end in ASC
        ' or DESC. Numbers, expressions, function calls and quoted text never match.
        Const strColumn As String = "(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?"
        ' The whole string must be one or more such keys split by commas, with only spaces around
        ' them. "ItemNo DESC, [ItemCertifyDate]" passes, while "1", "ItemNo + 1", Nothing and an
        ' empty or blank string throw. IgnoreCase lets "asc" and "desc" through too.
        If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)
        End If
        ' The text comes back unchanged and is pasted into the SQL as it stands. A name that
        ' passes the pattern but is not a column of [iItemCertify] fails on the server, not here.
        Return strOrderBy
    End Function

End Class
