' Reads rows of the iTempItem table and returns them as a single typed row, a typed table or a
' typed data set. Each query method builds a SELECT of the same three columns and opens its own
' SqlConnection from gConnectionString. It fills a new result object through a SqlDataAdapter and
' disposes the connection, command and adapter before returning. Filtered overloads turn each
' caller-supplied SqlParameter into a column condition named after the parameter and join them
' with AND; the Like variants compare string values with LIKE. Sort overloads first pass the
' caller's ORDER BY text through OrderByColumns, which rebuilds it from the three known column
' names.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempItem

#Region "Methods"

#Region "GetDataRow"

    ''' <summary>
    ''' Retrieves the requested data into a data row object.
    ''' </summary>
    ''' <returns>clsDriTempItem data row object containing the requested data</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal lngTempItemID As Long) As clsDriTempItem
        ' Looks up one row by TempItemID. drResult stays Nothing when no row matches, so callers
        ' must test for Nothing rather than expect an exception for an unknown ID.
        Dim drResult As clsDriTempItem = Nothing
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter
        Dim dtResults As clsDtiTempItem

        ' The Try covers building the command, opening the connection and filling the table, so
        ' connection failures and SQL errors both land in the catch blocks below.
        Try
            'Get the data
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID"
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    ' AddWithValue infers the parameter type from the Long argument, which maps to
                    ' a bigint parameter.
                    cmdDatabase.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        Using dtResults
                            ' Fill adds every matching row to the new table; with no ORDER BY, the
                            ' order of several matching rows is not defined.
                            daDatabase.Fill(dtResults)
                            If (dtResults.Rows.Count > 0) Then
                                ' Only the first row is taken, so if more than one row shared the
                                ' ID the others would be silently dropped.
                                drResult = CType(dtResults.Rows(0), clsDriTempItem)
                            End If
                        End Using
                    End Using
                End Using
                ' This Close runs only when everything above succeeded. On an exception, End Using
                ' still disposes the connection, which also closes it.
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown with a bare Throw so it keeps its own type and stack and
            ' is not wrapped like other errors.
            Throw

        Catch ex As Exception
            ' Every other failure becomes an ApplicationException whose message names the method
            ' and table, with the original exception kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        ' Reached with Nothing when the query found no rows.
        Return drResult
    End Function

#End Region

#Region "GetDataTable"

    ''' <summary>
    ''' Retrieves all records into a data table object.
    ''' </summary>
    ''' <returns>clsDtiTempItem data table object containing all records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtiTempItem
        ' Returns every row of iTempItem with no filter; the table comes back empty, not Nothing,
        ' when iTempItem has no rows.
        Dim dtResults As clsDtiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        ' A new table instance is created and filled on each call, so two callers
                        ' never share or overwrite each other's results.
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Wraps any failure, keeping the original as InnerException; a thread abort is
            ' excluded by the catch above.
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        ' No ORDER BY was sent, so callers must not rely on the row order.
        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves all records into a data table object ordered by the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <returns>clsDtiTempItem data table object containing all records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiTempItem
        ' Same as GetDataTable() but sorted by the caller's ORDER BY text, which is rebuilt before
        ' use.
        Dim dtResults As clsDtiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            ' Only the rebuilt text is appended; for example "quantityselected desc" becomes "...
            ' ORDER BY [QuantitySelected] DESC".
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Wrapped the same way as in the unsorted overload, with the original error as
            ' InnerException.
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data table object.
    ''' </summary>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDtiTempItem data table object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtiTempItem
        ' Filters by equality on one column per parameter. With no parameters the loop adds
        ' nothing, no WHERE is written and every row is returned.
        Dim dtResults As clsDtiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            ' Each parameter both names a column and supplies its value, so the parameter name
            ' must match a column of iTempItem.
            For Each spParam In aspParams
                ' Names without the leading '@' are rejected before any SQL runs. The throw is
                ' inside the Try, so the caller sees it wrapped in an ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes the '@' to get the column name, so a parameter
                    ' "@QuantitySelected" yields "[QuantitySelected] = @QuantitySelected".
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Two parameters, "@QuantitySelected" and "@InventoryItemTrackingID", produce " WHERE
            ' [QuantitySelected] = @QuantitySelected AND [InventoryItemTrackingID] =
            ' @InventoryItemTrackingID".
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    ' The same parameter objects that named the columns are attached here. Each
                    ' placeholder in the WHERE text therefore always has a matching parameter with
                    ' the caller's value.
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data table object ordered by
    ''' the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDtiTempItem data table object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(strOrderBy As String,
                                            ParamArray aspParams() As SqlParameter) As clsDtiTempItem
        ' Combines the equality filter of GetDataTable(ParamArray) with the rebuilt sort of
        ' GetDataTableSort(String).
        Dim dtResults As clsDtiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' ORDER BY is appended after the optional WHERE because SQL requires that order. With
            ' no parameters the text becomes "... FROM [iTempItem] ORDER BY ...".
            strSQL &= " ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data table object using the LIKE condition for strings and '=' condition for everthing else.
    ''' </summary>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDtiTempItem data table object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtiTempItem
        ' Like GetDataTable(ParamArray), but string-valued parameters use LIKE, so callers can
        ' pass patterns.
        Dim dtResults As clsDtiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The choice depends on the runtime type of Value, not on the parameter's
                    ' SqlDbType. A Value of Nothing or DBNull is not a String and falls to the
                    ' equality branch.
                    If (TypeOf (spParam.Value) Is String) Then
                        ' The caller puts any wildcards in the value itself; for example "AB%"
                        ' matches values starting with "AB". A value without wildcards matches
                        ' like an equality test.
                        lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        ' Numbers, dates and other non-string values keep an exact match; an
                        ' Integer 5 gives "[QuantitySelected] = @QuantitySelected".
                        lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' All conditions, LIKE or equality, are joined with AND, so a row must satisfy every
            ' parameter.
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data table object using the LIKE condition for strings and '=' condition for everthing else, and orders by the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDtiTempItem data table object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String,
                                                ParamArray aspParams() As SqlParameter) As clsDtiTempItem
        ' LIKE filtering as in GetDataTableLike, plus a sort rebuilt by OrderByColumns.
        Dim dtResults As clsDtiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If (TypeOf (spParam.Value) Is String) Then
                        lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' Appended after the WHERE built above; mixing LIKE and equality conditions does not
            ' affect the ORDER BY.
            strSQL &= " ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data table object.
    ''' </summary>
    ''' <param name="lngTempItemID">Unique numeric Primary Key value to filter by</param>
    ''' <returns>clsDtiTempItem data table object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(lngTempItemID As Long) As clsDtiTempItem
        ' Same query as GetDataRow, but it returns the whole table: empty when the ID matches
        ' nothing, never Nothing.
        Dim dtResults As clsDtiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID"
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    ' The ID is bound as a parameter, so the SQL text is identical for every ID.
                    cmdDatabase.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

    ''' <summary>
    ''' Retrieves the requested data into a data table object ordered by the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <param name="lngTempItemID">Unique numeric Primary Key value to filter by</param>
    ''' <returns>clsDtiTempItem data table object containing the requested data</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(strOrderBy As String,
                                            lngTempItemID As Long) As clsDtiTempItem
        ' The ORDER BY applies only to the rows matching this one ID, so it matters only if
        ' several rows share it.
        Dim dtResults As clsDtiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            ' The WHERE is fixed in the literal, and the validated sort text is appended after it.
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    cmdDatabase.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dtResults = New clsDtiTempItem
                        daDatabase.Fill(dtResults)
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dtResults
    End Function

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Retrieves all records into a data set object.
    ''' </summary>
    ''' <returns>clsDsiTempItem data set object containing all records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsiTempItem
        ' Data set form of GetDataTable(): every row, unfiltered and in an undefined order.
        Dim dsResults As clsDsiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dsResults = New clsDsiTempItem
                        ' Fill with a table name puts the rows into the set's table called
                        ' "iTempItem", creating that table if the set has none. Callers should
                        ' look the rows up by that name.
                        daDatabase.Fill(dsResults, "iTempItem")
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        ' A new set is built per call and returned even when the table has no rows.
        Return dsResults
    End Function

    ''' <summary>
    ''' Retrieves all records into a data set object ordered by the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <returns>clsDsiTempItem data set object containing all records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsiTempItem
        ' Data set form of GetDataTableSort(String); the clause is rebuilt by OrderByColumns
        ' before use.
        Dim dsResults As clsDsiTempItem
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dsResults = New clsDsiTempItem
                        ' Uses the same table name as GetDataSet, so sorted and unsorted results
                        ' are read the same way.
                        daDatabase.Fill(dsResults, "iTempItem")
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dsResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data set object.
    ''' </summary>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDsiTempItem data set object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiTempItem
        ' Data set form of GetDataTable(ParamArray): equality on each named column, joined with
        ' AND, or all rows when no parameters are given.
        Dim dsResults As clsDsiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For example "@TempItemID" becomes "[TempItemID] = @TempItemID".
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    ' Attaches the parameters so each placeholder written above gets its value.
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dsResults = New clsDsiTempItem
                        ' Rows land in the set's "iTempItem" table, as in the other GetDataSet
                        ' overloads.
                        daDatabase.Fill(dsResults, "iTempItem")
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dsResults
    End Function

    ''' <summary>
    ''' Retrieves specific records into a data set object ordered by
    ''' the specified SQL.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <param name="aspParams">Parameters to filter criteria by</param>
    ''' <returns>clsDsiTempItem data set object containing specific records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(strOrderBy As String,
                                          ParamArray aspParams() As SqlParameter) As clsDsiTempItem
        ' Data set form of GetDataTableSort(String, ParamArray): equality filter plus the rebuilt
        ' sort.
        Dim dsResults As clsDsiTempItem
        Dim lstCriteria As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim cnnDatabase As SqlConnection
        Dim cmdDatabase As SqlCommand
        Dim daDatabase As SqlDataAdapter

        Try
            'Get the data
            strOrderBy = OrderByColumns(strOrderBy)
            lstCriteria = New List(Of String)
            strSQL = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstCriteria.Count > 0) Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' Must follow the WHERE; with no parameters only the ORDER BY is added.
            strSQL &= " ORDER BY " & strOrderBy
            cnnDatabase = New SqlConnection(gConnectionString)
            Using cnnDatabase
                cnnDatabase.Open()
                cmdDatabase = New SqlCommand(strSQL, cnnDatabase)
                Using cmdDatabase
                    cmdDatabase.Parameters.AddRange(aspParams)
                    daDatabase = New SqlDataAdapter(cmdDatabase)
                    Using daDatabase
                        dsResults = New clsDsiTempItem
                        ' Filled under the same "iTempItem" table name used by every data set
                        ' method here.
                        daDatabase.Fill(dsResults, "iTempItem")
                    End Using
                End Using
                cnnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)

        End Try

        Return dsResults
    End Function

#End Region

    ''' <summary>
    ''' Builds an ORDER BY list from the columns of table "iTempItem" with optional ASC/DESC.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause</param>
    ''' <returns>ORDER BY list of bracketed column names</returns>
    ''' <remarks></remarks>
    Private Shared Function OrderByColumns(strOrderBy As String) As String
        ' These are the only column names allowed into the ORDER BY text. Their spelling here sets
        ' the casing that is written out.
        Dim astrColumns() As String = {"TempItemID", "QuantitySelected", "InventoryItemTrackingID"}
        ' Collects one rebuilt "[Column] DIRECTION" term per comma-separated input term, in the
        ' caller's order.
        Dim lstTerms As New List(Of String)

        ' Each comma starts a new term. An empty string still yields one empty term, which the
        ' length check below rejects.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed lets callers
            ' use any spacing, such as "TempItemID   DESC".
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' An empty term (for example from the trailing comma in "TempItemID,") or more than
            ' two words (for example "TempItemID DESC X") is rejected.
            If (astrParts.Length < 1) OrElse (astrParts.Length > 2) Then
                Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy, "strOrderBy")
            End If
            Dim strColumn As String = astrParts(0)
            ' The bracketed "[iTempItem]." and plain "iTempItem." table prefixes are both
            ' stripped, ignoring case. Any other qualifier stays on the name, so the lookup below
            ' fails for it.
            If strColumn.StartsWith("[iTempItem].", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("[iTempItem].".Length)
            ElseIf strColumn.StartsWith("iTempItem.", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("iTempItem.".Length)
            End If
            ' Removes one pair of enclosing brackets, so "[iTempItem].[QuantitySelected]" becomes
            ' "QuantitySelected". "[]" is length 2, is left as it is and then fails the lookup.
            If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso (strColumn.Length > 2) Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' A case-insensitive match that returns the array's own entry, so "quantityselected"
            ' becomes "QuantitySelected".
            Dim strName As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            ' Any name not among the three columns stops the whole clause; no partial ORDER BY is
            ' returned.
            If (strName Is Nothing) Then
                Throw New ArgumentException("Invalid ORDER BY column: " & astrParts(0), "strOrderBy")
            End If
            ' With no direction word the term gets no suffix and the server's default ascending
            ' order applies.
            Dim strDirection As String = String.Empty
            If (astrParts.Length = 2) Then
                ' ASC and DESC are matched ignoring case but always written in upper case; any
                ' other word throws below.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1), "strOrderBy")
                End If
            End If
            ' Brackets are added back around the matched name, so the output never depends on how
            ' the caller quoted it.
            lstTerms.Add("[" & strName & "]" & strDirection)
        Next

        ' For example "iTempItem.quantityselected desc, [TempItemID]" becomes "[QuantitySelected]
        ' DESC, [TempItemID]": the prefix and brackets are stripped, each name is matched to its
        ' column, and the terms are rejoined with ", ".
        Return Join(lstTerms.ToArray, ", ")
    End Function

#End Region

End Class
