Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryMove

    ' SELECT Records from the database based on primary key values
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="lngInventoryMoveID">[in] Value to supply to the InventoryMoveID field of type System.Int64.</param>
    ' <returns>A populated clsDriInventoryMove instance or Nothing.</returns>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryMoveID As Int64) As clsDbiInventoryMove.clsDriInventoryMove
        Dim driReturn As clsDbiInventoryMove.clsDriInventoryMove = Nothing
        Try
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove] " & _
                                            "WHERE [InventoryMoveID] = @InventoryMoveID"
            ' When stTransaction is Nothing, scConnection must not have a pending local
            ' transaction. When it is set, it must belong to scConnection. Otherwise SqlCommand
            ' throws when the query executes.
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue sends the ID as bigint, inferred from the Int64 argument.
                cmdTemp.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    Using dt As New clsDbiInventoryMove.clsDtiInventoryMove
                        ' Fill opens scConnection if it is closed and closes it again afterwards;
                        ' an already open connection is left open.
                        daTemp.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' Only the first row is kept, and Nothing is returned when no row has
                            ' this ID. The cast relies on the typed table creating
                            ' clsDriInventoryMove rows; otherwise it throws InvalidCastException,
                            ' which the catch below wraps.
                            driReturn = DirectCast(dt.Rows(0), clsDriInventoryMove)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged, so a thread abort is not wrapped in ApplicationException like
            ' every other failure below.
            Throw
        Catch ex As Exception
            ' All other failures, including checks thrown inside this Try, surface as
            ' ApplicationException carrying the method and table name, with the original exception
            ' as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return driReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    ' The table methods never return Nothing: a successful query returns a table,
                    ' empty when no rows match, and any failure throws.
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="strOrderBy">[in] Field and directional order to sort by.</param>
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            ' Checked before the SQL text is built, so a rejected sort order sends nothing to the
            ' server.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove] " & _
                                            "ORDER BY " & strOrderBy
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                ' Every filter parameter must start with '@'. The first one that does not aborts
                ' the call before any query is sent.
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                ' The parameter name doubles as the column name, so "@InventoryMoveQty" yields
                ' "[InventoryMoveQty] = @InventoryMoveQty". Trim removes '@' from both ends of the
                ' name, so each parameter must be named exactly after its column with a single
                ' leading '@'.
                alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
            Next
            ' Terms are joined with AND, so a row must satisfy every parameter. An empty parameter
            ' list returns the whole table.
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached to this command. ADO.NET
                ' refuses a parameter that already belongs to another command's collection, so
                ' each call needs fresh SqlParameter instances.
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="strOrderBy">[in] Field and directional order to sort by.</param>
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                ' Same '@' rule as the unsorted overload; the sort order is checked only after
                ' every parameter passes.
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
            Next
            ' Terms are joined with AND, and the ORDER BY is appended after the WHERE clause, as
            ' SQL requires.
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            ' The sort check runs after the WHERE text is built but before any query is sent. Its
            ' exception, like the '@' check's, is thrown inside the Try, so it reaches the caller
            ' wrapped in a second ApplicationException.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strSql = strSql & " ORDER BY " & strOrderBy
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates(in many to one relationship) a DataTable object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTableLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                ' String values are compared with LIKE, so the caller puts any % or _ wildcards
                ' into the value itself; without them the whole string must match. Every other
                ' value type, including DBNull, uses "=", and "= NULL" matches no rows under SQL
                ' Server's default ANSI_NULLS setting.
                If TypeOf spTemp.Value Is String Then
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] LIKE " & spTemp.ParameterName)
                Else
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
                End If
            Next
            ' With a string @InventoryMoveSiteName of "North%" and an integer @InventoryMoveQty of
            ' 5, this appends "WHERE [InventoryMoveSiteName] LIKE @InventoryMoveSiteName AND
            ' [InventoryMoveQty] = @InventoryMoveQty". An empty parameter list adds no WHERE
            ' clause and returns every row.
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates(in many to one relationship) a DataTable object
    ' <param name="strOrderBy">[in] Field and directional order to sort by.</param>
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                ' Same '@' rule as GetDataTableLike; the sort order is checked only after every
                ' parameter passes.
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                ' Same LIKE-versus-equals rule as GetDataTableLike: only String values get LIKE.
                If TypeOf spTemp.Value Is String Then
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] LIKE " & spTemp.ParameterName)
                Else
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
                End If
            Next
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            ' A rejected sort order aborts the call after the LIKE terms are built but before any
            ' query is sent.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' ORDER BY is appended last, after the WHERE clause, as SQL requires.
            strSql = strSql & " ORDER BY " & strOrderBy
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT a single Record from the database and populates a row object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated clsDriInventoryMove instance or Nothing.</returns>
    Friend Shared Function GetDataRowLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDriInventoryMove
        ' Returns Nothing when no row matches, rather than an empty row.
        Dim driReturn As clsDbiInventoryMove.clsDriInventoryMove = Nothing
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                ' Same LIKE-versus-equals rule as GetDataTableLike: only String values get LIKE.
                If TypeOf spTemp.Value Is String Then
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] LIKE " & spTemp.ParameterName)
                Else
                    alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
                End If
            Next
            ' With no parameters there is no filter, and the first row of the whole table is
            ' returned.
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    Using dt As New clsDbiInventoryMove.clsDtiInventoryMove
                        daTemp.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' Without an ORDER BY, SQL Server does not define which matching row
                            ' comes first. When several rows match, the row returned can differ
                            ' between calls.
                            driReturn = DirectCast(dt.Rows(0), clsDriInventoryMove)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return driReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="lngInventoryMoveID">[in] Value to supply to the InventoryMoveID field of type System.Int64.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryMoveID As Int64) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove] " & _
                                            "WHERE [InventoryMoveID] = @InventoryMoveID"
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates a DataTable object
    ' <param name="strOrderBy">[in] Field and directional order to sort by.</param>
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="lngInventoryMoveID">[in] Value to supply to the InventoryMoveID field of type System.Int64.</param>
    ' <returns>A populated DataTable instance or Nothing.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryMoveID As Int64) As clsDbiInventoryMove.clsDtiInventoryMove
        Dim dtReturn As clsDbiInventoryMove.clsDtiInventoryMove
        Try
            ' Checked before the SQL text is built; the ID filter and the sort are applied
            ' together in one query.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove] " & _
                                            "WHERE [InventoryMoveID] = @InventoryMoveID " & _
                                            "ORDER BY " & strOrderBy
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dtReturn = New clsDbiInventoryMove.clsDtiInventoryMove
                    daTemp.Fill(dtReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dtReturn
    End Function

    ' SELECT Records from the database and populates a DataSet object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <returns>A populated DataSet instance or Nothing.</returns>
    Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsiInventoryMove
        Dim dsReturn As clsDsiInventoryMove
        Try
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dsReturn = New clsDsiInventoryMove
                    ' The source table name must match the typed dataset's table name for rows to
                    ' land in its typed table. Under any other name, Fill adds a new untyped table
                    ' instead.
                    daTemp.Fill(dsReturn, "iInventoryMove")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ' SELECT Records from the database and populates a DataSet object
    ' <param name="strOrderBy">[in] Field and directional order to sort by.</param>
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="stTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <returns>A populated DataSet instance or Nothing.</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsiInventoryMove
        Dim dsReturn As clsDsiInventoryMove
        Try
            ' Checked before the SQL text is built, so a rejected sort order sends nothing to the
            ' server.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove] " & _
                                            "ORDER BY " & strOrderBy
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dsReturn = New clsDsiInventoryMove
                    ' Same table-name rule as GetDataSet: rows go to the dataset table named
                    ' "iInventoryMove".
                    daTemp.Fill(dsReturn, "iInventoryMove")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ' SELECT Records from the database and populates a DataSet object
    ' <param name="scConnection">[in] A valid SqlConnection object.</param>
    ' <param name="StTransaction">[in] A valid SqlTransaction object or Nothing.</param>
    ' <param name="aspParams">[in] A SqlParameter array used for parameterized filtering.</param>
    ' <returns>A populated DataSet instance or Nothing.</returns>
    Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove
        Dim dsReturn As clsDsiInventoryMove
        Try
            Dim alstTerms As List(Of String) = New List(Of String)
            Dim strSql As String = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " & _
                                            "FROM [iInventoryMove]"
            For Each spTemp As SqlParameter In aspParams
                If Not spTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName)
                End If
                ' Same name-to-column rule as GetDataTable: each parameter filters the column
                ' whose name follows the '@'.
                alstTerms.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
            Next
            ' An empty parameter list adds no WHERE clause, so the dataset receives every row.
            If alstTerms.Count > 0 Then strSql = strSql & " WHERE " & Join(alstTerms.ToArray, " AND ")
            Using cmdTemp As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                cmdTemp.Parameters.AddRange(aspParams)
                Using daTemp As SqlDataAdapter = New SqlDataAdapter(cmdTemp)
                    dsReturn = New clsDsiInventoryMove
                    ' Same table-name rule as GetDataSet; the filter rows land in the
                    ' "iInventoryMove" table.
                    daTemp.Fill(dsReturn, "iInventoryMove")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
        Return dsReturn
    End Function

    ' Accepts only comma separated column names, each optionally followed by ASC or DESC
    Private Shared Function IsSafeOrderBy(strOrderBy As String) As Boolean
        ' A missing sort order is rejected rather than treated as no sorting, so callers without a
        ' sort must use the overloads that take no strOrderBy.
        If strOrderBy Is Nothing Then Return False
        ' Accepts a comma-separated list of names made of letters, digits, underscores, dots and
        ' square brackets, each optionally followed by ASC or DESC in any case. For example
        ' "InventoryMoveDate DESC, [InventoryMoveID]" matches. An empty string, a bracketed name
        ' containing a space, or any semicolon, quote, parenthesis or comment marker fails. Names
        ' are not checked against the table's columns, so an unknown name passes here and fails
        ' only when SQL Server runs the query.
        Return Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)
    End Function

End Class
