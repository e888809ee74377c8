Partial Friend NotInheritable Class clsDbiItemTracking

#Region " Methods "

    ''' <summary>
    ''' Gets all records from SQL Server table "iItemTracking" and returns 
    ''' a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <remarks>You must specify at least one ORDER BY field if using this overload.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
        As clsDsiItemTracking

        ' strOrderBy is appended verbatim after "ORDER BY ", so it must be non-empty column text
        ' such as "[ItemTrackingSerialNumber]". An empty value leaves a bare ORDER BY, and the
        ' resulting error is rethrown as an ApplicationException.
        Try

            ' build SELECT statement
            Const cstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking] " & _
                "ORDER BY "

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                ' The connection is opened before Fill, so Fill uses it as it is and does not
                ' close it. The explicit Close below releases it before the return.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    cstrSQL & strOrderBy, scConnection)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' Filling with the source table name "iItemTracking" puts the rows into
                        ' the data set's table of that name rather than a table named "Table". If
                        ' nothing matches, the data set is returned empty, never Nothing.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        ' Returning inside the Using blocks still disposes the adapter, command
                        ' and connection on the way out.
                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            ' ThreadAbortException never reaches this handler because its own handler comes first.
            ' Swapping their order would wrap the abort as well. The original error is kept as
            ' InnerException.
            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets records from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' Each parameter adds one "AND" term. For example, @PalletID = 7 and @IsInInventory = True
        ' give "WHERE [PalletID] = @PalletID AND [IsInInventory] = @IsInInventory". With no
        ' parameters, no WHERE is added and every row is returned.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    ' This throw happens inside the Try, so the general handler below wraps it in
                    ' a second ApplicationException with the retrieval message in front.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                Else
                    ' The parameter name doubles as the column name, so "@PalletID" yields
                    ' "[PalletID] = @PalletID". Every name must therefore match a column of
                    ' iItemTracking, or the query fails when it runs. Trim strips '@' from both
                    ' ends of the name, not only the front.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' The parameters are attached under the same names used in the WHERE text, so
                    ' each placeholder gets its value. A SqlParameter can belong to only one
                    ' command's collection, so callers build new parameter objects for each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' Fill targets the "iItemTracking" table in the typed data set. No match
                        ' returns an empty data set.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        ' The Using blocks dispose the adapter, command and connection after this
                        ' return.
                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets records from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' The WHERE clause is built first and strOrderBy is appended after it as raw SQL text, for
        ' example "[PalletID], [LotID] DESC". An empty strOrderBy leaves a bare ORDER BY and the
        ' query fails.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                Else
                    ' Every parameter here gets an exact "=" comparison, even for strings. Use
                    ' GetDataSetLikeSort for pattern matching.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' append ORDER BY
            strSQL += " ORDER BY " & strOrderBy

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' Every placeholder in the WHERE text must have its parameter here, or
                    ' execution fails with a missing-parameter error.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' An empty result still returns a data set, with no rows.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        ' The Using blocks dispose the adapter, command and connection after this
                        ' return.
                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function


    ''' <summary>
    ''' Gets records from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause using only string parameters supporting LIKE comparisons)
    ''' and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' Only the type of each parameter's Value decides LIKE versus "=". The SqlDbType set on
        ' the parameter plays no part in that choice.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                ElseIf TypeOf sdpParam.Value Is String Then
                    ' String values are compared with LIKE, so the caller supplies any wildcards.
                    ' For example, "PAL-1%" matches every value starting with "PAL-1". Underscore
                    ' and square brackets in the value are also pattern characters.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] LIKE " & _
                        sdpParam.ParameterName)
                Else
                    ' Any non-string value, such as a Long key or a Boolean flag, gets an exact
                    ' "=" comparison. A DBNull value also lands here, and "= NULL" matches no row
                    ' under SQL Server's default ANSI_NULLS setting.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' The parameters are attached under the names used in the WHERE text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' An empty result still returns a data set, with no rows.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets records from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause using only string parameters supporting LIKE comparisons)
    ''' and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' The LIKE and "=" terms are built first, then strOrderBy is appended as raw SQL text. It
        ' must not be empty.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                ElseIf TypeOf sdpParam.Value Is String Then
                    ' String values use LIKE, so "%" and "_" in the value act as wildcards.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] LIKE " & _
                        sdpParam.ParameterName)
                Else
                    ' Non-string values fall back to an exact "=" comparison.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' append ORDER BY
            strSQL += " ORDER BY " & strOrderBy

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' The parameters are attached under the names used in the WHERE text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' An empty result still returns a data set, with no rows.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets a record from SQL Server table "iItemTracking" (based on the
    ''' key field) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="lngItemTrackingID">Long</param>
    Friend Shared Function GetDataSet(ByVal lngItemTrackingID As Long) _
        As clsDsiItemTracking

        ' The key is bound as @ItemTrackingID. For example, 42 gives "WHERE [ItemTrackingID] =
        ' @ItemTrackingID" with value 42. An unknown key yields an empty data set.
        Try

            ' build SELECT statement
            Const cstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking] " & _
                "WHERE [ItemTrackingID] = @ItemTrackingID"


            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    cstrSQL, scConnection)

                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint.
                    scCommand.Parameters.AddWithValue( _
                            "@ItemTrackingID", lngItemTrackingID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets a record from SQL Server table "iItemTracking" (based on the
    ''' key field) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="lngItemTrackingID">Long</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngItemTrackingID As Long) _
        As clsDsiItemTracking

        ' strOrderBy is appended after the key filter as raw SQL text and must not be empty.
        Try

            ' build SELECT statement
            Dim cstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking] " & _
                "WHERE [ItemTrackingID] = @ItemTrackingID " & _
                "ORDER BY "


            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    cstrSQL & strOrderBy, scConnection)

                    ' The parameter name must match the placeholder in the query text exactly,
                    ' including the '@'.
                    scCommand.Parameters.AddWithValue( _
                            "@ItemTrackingID", lngItemTrackingID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, _
                exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets a record from SQL Server table "iItemTracking" (based on the
    ''' key field) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="lngItemTrackingID">Long</param>
    Friend Shared Function GetRecord(ByVal lngItemTrackingID As Long) _
        As clsDsiItemTracking

        ' Runs the same query as GetDataSet(Long). The result is a data set, not a single row, and
        ' it is empty when the key is not found.
        Try

            ' build SELECT statement
            Const cstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking] " & _
                "WHERE [ItemTrackingID] = @ItemTrackingID"

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    cstrSQL, scConnection)

                    scCommand.Parameters.AddWithValue( _
                            "@ItemTrackingID", lngItemTrackingID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection
                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets a single record from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause) and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' Every row matching all the equalities is returned. Nothing here limits the result to one
        ' row.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                Else
                    ' Builds the same "[Column] = @Column" terms as GetDataSet. A name that starts
                    ' with '@' but is not a column fails when the query runs.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' The parameters are attached under the names used in the WHERE text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' An empty result still returns a data set, with no rows.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection

                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function


    ''' <summary>
    ''' Gets a single record from SQL Server table "iItemTracking" (based on a dynamic
    ''' WHERE clause using only string parameters supporting LIKE comparisons)
    ''' and returns a strongly typed DataSet (clsDsiItemTracking).
    ''' </summary>
    ''' <param name="aspParams">Dynamic array of SqlParameter objects which
    ''' must each include the parameter name, value, and db type.</param>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiItemTracking

        ' Strings get LIKE and everything else gets "=". Every matching row is returned, not only
        ' one.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                ElseIf TypeOf sdpParam.Value Is String Then
                    ' The caller's string supplies the pattern. Without wildcards, it matches only
                    ' the whole value.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] LIKE " & _
                        sdpParam.ParameterName)
                Else
                    ' Non-string values, including DBNull, get an exact "=" comparison.
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' initialize connection
            Using scConnection As New SqlClient.SqlConnection( _
                ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection)

                    ' The parameters are attached under the names used in the WHERE text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)

                        ' An empty result still returns a data set, with no rows.
                        Dim dsiItemTracking As New clsDsiItemTracking

                        ' fill dsiItemTracking
                        sdaDataAdapter.Fill(dsiItemTracking, "iItemTracking")

                        ' close connection

                        scConnection.Close()

                        Return dsiItemTracking

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            Throw New ApplicationException( _
                "clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets all records from SQL Server table "iItemTracking" and returns a 
    ''' clsDriItemTracking object (data row).
    ''' </summary>
    ''' <remarks>This overload does not use any WHERE or ORDER BY 
    ''' clauses, and so should only be used when the dataset is known to 
    ''' contain exactly one row in advance. Otherwise, only the first record
    ''' in the result set is returned (which may or may not be the desired
    ''' one).</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) _
        As clsDbiItemTracking.clsDriItemTracking

        ' declare data row variable to hold the return value
        Dim drReturn As clsDbiItemTracking.clsDriItemTracking = Nothing

        ' Uses the caller's connection and never opens, closes or disposes it. Fill opens a closed
        ' connection and closes it again, but leaves an already open connection open.
        Try

            ' build SELECT statement
            Const cstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' initialize command
            Using scCommand As New SqlClient.SqlCommand( _
                cstrSQL, scConnection)

                ' initialize data adapter
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                    scCommand)

                    ' initialize data table
                    Using dtiItemTracking As New clsDbiItemTracking.clsDtiItemTracking

                        ' The DirectCast below relies on the typed table creating its rows as
                        ' clsDriItemTracking.
                        sdaDataAdapter.Fill(dtiItemTracking)

                        ' With no rows, drReturn stays Nothing, so callers must check for Nothing.
                        ' Otherwise the first row comes back in whatever order the server returns,
                        ' since there is no ORDER BY.
                        If dtiItemTracking.Rows.Count > 0 Then
                            ' return the first row in data table
                            drReturn = DirectCast(dtiItemTracking.Rows(0), clsDbiItemTracking.clsDriItemTracking)
                        End If

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            ' Errors from the caller's connection, such as one that cannot be opened, also surface
            ' here wrapped in ApplicationException.
            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, _
                exError)

        End Try

        ' return value
        Return drReturn

    End Function

    ''' <summary>
    ''' Gets a single record from SQL Server table
    ''' "iItemTracking" and returns a clsDriItemTracking object.
    ''' </summary>
    ''' <remarks>This overload does not use an ORDER BY clause, so only the
    ''' first record in the result set is returned (which may or may not be
    ''' the desired one).</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDbiItemTracking.clsDriItemTracking

        ' declare data row variable to hold the return value
        Dim drReturn As clsDbiItemTracking.clsDriItemTracking = Nothing

        ' With no parameters this reads the whole table and keeps only its first row, like the
        ' parameterless overload.
        Try

            ' initialize a generic list of strings to hold field = @Param pairs
            Dim lstWhereClause As New List(Of String)
            ' initialize a SqlParameter object
            Dim sdpParam As SqlClient.SqlParameter

            ' build SELECT statement
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], " & _
                "[PalletID], [LotID], " & _
                "[IsInInventory], " & _
                "[InventoryID] " & _
                "FROM [iItemTracking]"

            ' loop through the array of SqlParameters
            For Each sdpParam In aspParams
                ' add WHERE clause param to generic string list
                If sdpParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sdpParam.ParameterName)
                Else
                    ' The name becomes the column, so "@LotID" yields "[LotID] = @LotID".
                    lstWhereClause.Add("[" & sdpParam.ParameterName.Trim( _
                        New Char() {"@"c}) & "] = " & _
                        sdpParam.ParameterName)
                End If
            Next

            ' append the WHERE clause to the SELECT statement
            If lstWhereClause.Count > 0 Then _
                strSQL += " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            ' initialize command
            Using scCommand As New SqlClient.SqlCommand( _
                strSQL, scConnection)

                ' The parameter objects are attached to this command, so they cannot be added to
                ' another command's collection afterwards.
                scCommand.Parameters.AddRange(aspParams)

                ' initialize data adapter
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter( _
                    scCommand)

                    ' initialize data table
                    Using dtiItemTracking As New clsDbiItemTracking.clsDtiItemTracking

                        ' The first matching row is taken in server order, since this query has no
                        ' ORDER BY.
                        sdaDataAdapter.Fill(dtiItemTracking)

                        ' Nothing is returned when no row matches.
                        If dtiItemTracking.Rows.Count > 0 Then
                            ' return the first row in data table
                            drReturn = DirectCast(dtiItemTracking.Rows(0), clsDbiItemTracking.clsDriItemTracking)
                        End If

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException

            ' don't handle a thread abort
            ' because this will occur when the app closes
            Throw

        Catch exError As Exception

            ' Errors from the caller's connection also surface here wrapped, with the original
            ' kept as InnerException.
            Throw New ApplicationException( _
                "clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
                exError.Message, _
                exError)

        End Try

        ' return value
        Return drReturn

    End Function

#End Region

End Class
