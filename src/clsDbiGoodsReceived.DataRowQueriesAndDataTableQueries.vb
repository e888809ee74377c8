' Reads rows of the iGoodsReceived table through ADO.NET and returns either the first matching row
' as a clsDriGoodsReceived or all matching rows in a clsDtiGoodsReceived. Every method builds the
' same seven-column SELECT. It may then add a WHERE clause built from SqlParameter names and an
' ORDER BY text that must first pass a character check. It then opens a connection from
' gConnectionString, fills a new typed table through a SqlDataAdapter and lets Using blocks close
' everything. Filters map each parameter name, minus its '@', to a column and join the tests with
' AND, and the Like variants switch string values to LIKE. Failures other than thread aborts are
' rethrown as ApplicationException, carrying the method name, the table name and the original
' exception.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiGoodsReceived

#Region "SELECT Methods"
#Region "SELECT DataRow Methods"
    ''' <summary>
    ''' Returns the first row the server sends back for an unfiltered SELECT over the whole table,
    ''' or Nothing when the table is empty. With no ORDER BY the server decides which row comes
    ''' first, so the choice can differ between calls.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriGoodsReceived
        ' Stays Nothing unless the fill produced at least one row, which is how callers detect
        ' that there is no data.
        Dim drData As clsDriGoodsReceived = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        ' The temporary table is disposed when this block ends, but the row taken
                        ' from it is still handed back to the caller.
                        Using dtData As New clsDtiGoodsReceived
                            'Fill data table
                            SQLdat.Fill(dtData)

                            'Check row count
                            If dtData.Rows.Count > 0 Then drData = dtData.Rows(0)
                        End Using 'dsData
                    End Using 'daData
                End Using 'cmdSQL
                ' Reached only when the fill succeeds; if Fill throws, the enclosing End Using
                ' still closes and disposes the connection.
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, so the runtime's abort handling sees the
            ' original exception type rather than an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure, including connection and SQL errors, becomes an
            ' ApplicationException whose message names the method and table and whose inner
            ' exception keeps the original details.
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return drData
    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriGoodsReceived
        Dim drData As clsDriGoodsReceived = Nothing

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            ' Each parameter is checked and turned into one condition in the order given, so the
            ' WHERE clause lists conditions in argument order.
            For Each spParam As SqlParameter In aspParams
                ' Names without a leading '@' are rejected before any SQL is built. Because this
                ' throw is inside the Try, the caller receives it wrapped by the generic Catch
                ' below, with this message as the inner exception's text.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends, so "@PurchaseOrderID" yields "[PurchaseOrderID]
                ' = @PurchaseOrderID", and only the placeholder, never the value, enters the SQL
                ' text. A DBNull value still produces "= @Name", which under SQL's NULL comparison
                ' rules matches no rows.
                aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                            "[GoodsReceivedID], " & _
                            "[PurchaseOrderID], " & _
                            "[GoodsReceivedDateTime], " & _
                            "[GoodsReceivedNote], " & _
                            "[GoodsReceivedQty], " & _
                            "[ItemID], " & _
                            "[iEmployeeContactContactID] " & _
                        "FROM [iGoodsReceived]"
            ' Conditions are joined with AND, so @ItemID and @PurchaseOrderID give "WHERE [ItemID]
            ' = @ItemID AND [PurchaseOrderID] = @PurchaseOrderID". For an empty array the clause
            ' is left out entirely so the statement stays valid.
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    ' The caller's SqlParameter objects are attached directly. ADO.NET lets a
                    ' parameter belong to only one command's collection at a time, so pass fresh
                    ' parameter objects on each call rather than ones already used here.
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        Using dtData As New clsDtiGoodsReceived
                            'Fill data table
                            SQLdat.Fill(dtData)

                            'Check row count
                            If dtData.Rows.Count > 0 Then drData = dtData.Rows(0)
                        End Using 'dsData
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return drData
    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow except that string-valued parameters are compared with
    ''' LIKE. No wildcards are added, so the caller puts them in the value, for example "%damaged%"
    ''' for the note column.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriGoodsReceived
        Dim drData As clsDriGoodsReceived = Nothing

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only the runtime type of Value decides the operator: a String gets LIKE, and
                ' anything else (numbers, dates, DBNull, Nothing) gets equality.
                If TypeOf spParam.Value Is String Then
                    ' A string with no '%' or '_' still has to match the whole column value under
                    ' LIKE.
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT " & _
                    "[GoodsReceivedID], " & _
                    "[PurchaseOrderID], " & _
                    "[GoodsReceivedDateTime], " & _
                    "[GoodsReceivedNote], " & _
                    "[GoodsReceivedQty], " & _
                    "[ItemID], " & _
                    "[iEmployeeContactContactID] " & _
                "FROM [iGoodsReceived]"
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        Using dtData As New clsDtiGoodsReceived
                            'Fill data table
                            SQLdat.Fill(dtData)

                            'Check row count
                            If dtData.Rows.Count > 0 Then drData = dtData.Rows(0)
                        End Using 'dsData
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return drData
    End Function

    ''' <summary>
    ''' Looks up a row by its GoodsReceivedID. Returns Nothing when no row has that ID, and the
    ''' first row returned if several do.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngGoodsReceivedID As Long) As clsDriGoodsReceived
        Dim drData As clsDriGoodsReceived = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived] " & _
                    "WHERE [GoodsReceivedID] = @GoodsReceivedID"
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    ' AddWithValue infers the SQL type from the Long argument, so the parameter is
                    ' sent as bigint.
                    SQLcmd.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        Using dtData As New clsDtiGoodsReceived
                            'Fill data table
                            SQLdat.Fill(dtData)

                            'Check row count
                            If dtData.Rows.Count > 0 Then drData = dtData.Rows(0)
                        End Using 'dsData
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return drData
    End Function
#End Region

#Region "SELECT DataTable Methods"
    ''' <summary>
    ''' Loads the whole table into a new typed table; an empty database table yields an empty table,
    ''' not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiGoodsReceived
        ' Assigned only inside the Try; any failure leaves by throwing, so the Return below never
        ' sees it unassigned.
        Dim dtData As clsDtiGoodsReceived

        Try
            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        ' The table is created inside the adapter's Using but is not itself
                        ' disposed, because it is the method's result and ownership passes to the
                        ' caller.
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    ''' <summary>
    ''' Loads the whole table ordered by the caller's text, which is pasted into the SQL after ORDER
    ''' BY rather than sent as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            'Sort expression may only hold column names, brackets, commas and spaces
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' The check above admits only word characters, whitespace, brackets, commas and dots.
            ' So "[GoodsReceivedDateTime] DESC, [ItemID]" passes, while text holding a semicolon,
            ' quote, dash or parenthesis fails before a connection is opened. An empty or Nothing
            ' value passes the check but leaves ORDER BY with nothing after it, which the server
            ' rejects and the Catch wraps.
            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived] " & _
                    "ORDER BY " & strOrderBy
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter by equality, building the WHERE clause as the
    ''' filtered GetDataRow does; with no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        ' Fill adds one typed row per matching record; with no matches the table
                        ' comes back empty rather than Nothing.
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    ''' <summary>
    ''' Combines the equality filter with a checked ORDER BY. The WHERE text is built first so the
    ''' final statement reads SELECT ... WHERE ... ORDER BY ..., the order SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            ' A bad parameter name throws here, before the sort text is even examined, so of two
            ' invalid inputs the name error is the one reported.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            'Sort expression may only hold column names, brackets, commas and spaces
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The sort check runs after the WHERE clause is assembled but before the connection
            ' opens, so a rejected sort costs no database round trip.
            strSQL &= " ORDER BY " & strOrderBy
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The operator is fixed per parameter when the SQL text is built, so changing a
                ' parameter's Value to another type afterwards does not change the comparison
                ' used.
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    ''' <summary>
    ''' Uses the LIKE/equality filter of GetDataTableLike together with the same sort check and
    ''' ORDER BY placement as the filtered GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            'Parameters
            Dim aWhere As New List(Of String)
            ' Parameters are processed exactly as in GetDataTableLike, including wrapping the
            ' missing-'@' error through the Catch below.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived]"
            If aWhere.Count > 0 Then strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
            'Sort expression may only hold column names, brackets, commas and spaces
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Appended last, after validation, so ORDER BY always follows any WHERE clause in the
            ' statement.
            strSQL &= " ORDER BY " & strOrderBy
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    SQLcmd.Parameters.AddRange(aspParams)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function

    ''' <summary>
    ''' Returns the rows whose GoodsReceivedID equals the given ID as a table. A missing ID yields
    ''' an empty table, whereas the GetDataRow overload with the same argument yields Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Dim dtData As clsDtiGoodsReceived

        Try
            Dim strSQL As String = "SELECT " & _
                        "[GoodsReceivedID], " & _
                        "[PurchaseOrderID], " & _
                        "[GoodsReceivedDateTime], " & _
                        "[GoodsReceivedNote], " & _
                        "[GoodsReceivedQty], " & _
                        "[ItemID], " & _
                        "[iEmployeeContactContactID] " & _
                    "FROM [iGoodsReceived] " & _
                    "WHERE [GoodsReceivedID] = @GoodsReceivedID"
            Using SQLcon As New System.Data.SqlClient.SqlConnection(gConnectionString)
                SQLcon.Open()
                Using SQLcmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLcon)
                    ' As in the single-row lookup, the ID goes in as a bigint parameter, so it
                    ' never appears in the SQL text.
                    SQLcmd.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                    Using SQLdat As New System.Data.SqlClient.SqlDataAdapter(SQLcmd)
                        dtData = New clsDtiGoodsReceived
                        SQLdat.Fill(dtData)
                    End Using 'daData
                End Using 'cmdSQL
                SQLcon.Close()
            End Using 'cnData
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        'Return what we've got!
        Return dtData
    End Function
#End Region
#End Region

End Class
