' Reads rows of the iStockTakeLevel table into typed row, table and data set objects, each method
' opening its own connection from gConnectionString and closing it before it returns. The
' filtering methods build a WHERE clause from the names of the SqlParameter objects passed in, so
' each name without its '@' has to be a column of the table. The Like variants compare string
' values with LIKE and all other values with '='. The Sort variants append the caller's text after
' ORDER BY unchanged. Every method rethrows ThreadAbortException as it is and wraps any other
' failure in an ApplicationException that keeps the original as its inner exception.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Partial Friend NotInheritable Class clsDbiStockTakeLevel

#Region " Data Methods "

    ''' <summary>Fills a data row with data from the database.</summary>
    ''' <param name="aspParams">Parameters to search.</param>
    ''' <returns>clsDriStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataRow( _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriStockTakeLevel

        ' Stays Nothing when the query returns no rows, so callers get Nothing for "not found"
        ' rather than an exception.
        Dim drData As clsDriStockTakeLevel = Nothing

        Try
            ' Holds one condition per parameter. They are joined with AND below, so a row must
            ' satisfy every condition to match.
            Dim lstQuery As New List(Of String)
            ' The same column list is repeated in every query of this class, so adding or removing
            ' a column means editing each copy.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            ' Each parameter name doubles as the column name: Trim strips '@' from both ends, so
            ' "@InventoryID" yields "[InventoryID] = @InventoryID". A name that is not a column
            ' fails at the server, not here.
            For Each p As SqlClient.SqlParameter In aspParams
                ' This is thrown inside the Try. The general Catch below therefore wraps it, and
                ' the caller sees this text after the method prefix.
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next
            ' With @InventoryID and @StockTakeLevelCurrent the query ends "WHERE [InventoryID] =
            ' @InventoryID AND [StockTakeLevelCurrent] = @StockTakeLevelCurrent". With no
            ' parameters no WHERE is added and the whole table is read.
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' The caller's parameter objects join this command's collection as they are,
                    ' so their values travel as parameters rather than as SQL text. An ADO.NET
                    ' parameter can belong to only one collection, so callers should pass new
                    ' instances on each call.
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        Using dtQuery As New clsDtiStockTakeLevel
                            daQuery.Fill(dtQuery)
                            ' Only the first row is kept. When several rows match, or no filter
                            ' was given, which row comes first is up to the server, because the
                            ' query has no ORDER BY.
                            If dtQuery.Rows.Count > 0 Then drData = CType(dtQuery.Rows(0), clsDriStockTakeLevel)
                        End Using
                    End Using
                End Using

                ' Dispose at End Using also closes the connection, which covers the paths where an
                ' exception skips this call.
                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not wrapped and hidden inside an
            ' ApplicationException.
            Throw

        Catch ex As Exception
            ' Any other failure, including the missing-'@' check above, is wrapped with the table
            ' name and the original message, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        ' Either Nothing or the first row of the result.
        Return drData
    End Function

    ''' <summary>Fills a data row with data from the database. The parameters are used for a LIKE comparison (except for non-string values).</summary>
    ''' <param name="aspParams">Parameters to search.</param>
    ''' <returns>clsDriStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataRowLike( _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriStockTakeLevel

        ' Same contract as the exact-match GetDataRow: Nothing when no row matches.
        Dim drData As clsDriStockTakeLevel = Nothing

        Try
            Dim lstQuery As New List(Of String)
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            ' Each name must start with '@'. The column is the name with '@' trimmed, exactly as
            ' in GetDataRow.
            For Each p As SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                ' Only values whose runtime type is String use LIKE. A Nothing value fails this
                ' TypeOf test, so it is compared with '=' like numbers and dates.
                If TypeOf p.Value Is String Then
                    ' The caller supplies any wildcards in the value: "12%" matches text starting
                    ' with 12. A value without % or _ is matched as plain text.
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next
            ' The conditions are joined with AND, so a string pattern and an exact number can be
            ' combined in one call.
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        Using dtQuery As New clsDtiStockTakeLevel
                            daQuery.Fill(dtQuery)
                            ' Only the first row of an unordered result is returned.
                            If dtQuery.Rows.Count > 0 Then drData = CType(dtQuery.Rows(0), clsDriStockTakeLevel)
                        End Using
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return drData
    End Function

    ''' <summary>Fills a data row with data from the database.</summary>
    ''' <param name="lngStockTakeLevelID">ID of the StockTakeLevel to retrieve.</param>
    ''' <returns>clsDriStockTakeLevel.</returns>
    Friend Shared Function GetDataRow( _
        ByVal lngStockTakeLevelID As Long) _
        As clsDriStockTakeLevel

        ' Nothing is returned when no row carries this ID.
        Dim drData As clsDriStockTakeLevel = Nothing

        Try
            ' The filter is fixed to one column. Unlike the ParamArray overloads, no query text is
            ' built from input.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID"

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' AddWithValue infers the SQL type from the Long argument, giving a bigint
                    ' parameter.
                    cmQuery.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        Using dtQuery As New clsDtiStockTakeLevel
                            daQuery.Fill(dtQuery)
                            ' Only the first row is taken when the ID appears on more than one
                            ' row.
                            If dtQuery.Rows.Count > 0 Then drData = CType(dtQuery.Rows(0), clsDriStockTakeLevel)
                        End Using
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return drData
    End Function

    ''' <summary>All StockTakeLevels from the database.</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    Friend Shared Function GetDataTable() As clsDtiStockTakeLevel
        ' This is assigned only by the New before Fill. Any failure before that throws, so every
        ' path that reaches Return has a table.
        Dim dtData As clsDtiStockTakeLevel

        Try
            ' There is no filter and no ORDER BY: the whole table, in server order.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Fill adds rows to the new table. An empty source table yields an empty
                        ' table, not Nothing.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>All StockTakeLevels from the database in a certain sort order.</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiStockTakeLevel
        Dim dtData As clsDtiStockTakeLevel

        Try
            ' strOrderBy enters the SQL text as written, so it must be a complete sort list such
            ' as "[StockTakeLevelDateStamp] DESC". An empty string leaves a bare ORDER BY that the
            ' server rejects, and that reaches the caller as the wrapped ApplicationException.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] ORDER BY " & strOrderBy

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Rows arrive in the requested order, and the DataTable keeps that order
                        ' in Rows.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database.</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataTable( _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            Dim lstQuery As New List(Of String)
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each p As SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                ' Each parameter is matched by exact equality. The column name is the parameter
                ' name without '@'.
                lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next
            ' With no parameters this reads the whole table, like the parameterless GetDataTable.
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' The parameter objects are handed to this command and stay in its collection,
                    ' so later calls need new instances.
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Returns every matching row, possibly none, in no defined order.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database in a certain sort order.</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            Dim lstQuery As New List(Of String)
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each p As SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                ' Every value here is compared with '=', strings included. Use
                ' GetDataTableLikeSort for patterns.
                lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            ' ORDER BY has to follow WHERE, so it is appended after the filter. It is added even
            ' when there are no parameters, so strOrderBy must never be empty.
            strQuery &= " ORDER BY " & strOrderBy

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' The parameter objects are added as they are and then belong to this
                    ' command's collection.
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database. The parameters are used for a LIKE comparison (except for non-string values).</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataTableLike( _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            Dim lstQuery As New List(Of String)
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each p As SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                ' LIKE is chosen per parameter from the value's runtime type. Non-string values,
                ' including Nothing, fall through to '='.
                If TypeOf p.Value Is String Then
                    ' Example: "@StockTakeLevelDateStamp" holding a String such as "2%" would use
                    ' LIKE, because the test looks at the value, not the column type.
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next
            ' With no parameters the whole table is returned.
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' Values are sent as parameters, so wildcard characters stay in the value and
                    ' are read by LIKE at the server.
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Returns all matching rows, possibly none.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database in a certain sort order. The parameters are used for a LIKE comparison (except for non-string values).</summary>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    ''' <remarks>All parameter names must match the corresponding column name.</remarks>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            Dim lstQuery As New List(Of String)
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each p As SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                ' The choice between LIKE and '=' follows the same runtime String test as
                ' GetDataTableLike.
                If TypeOf p.Value Is String Then
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    lstQuery.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next
            ' Conditions are joined with AND, so every pattern and exact value must match.
            If lstQuery.Count > 0 Then strQuery &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            ' The sort text is appended after the filter and is not checked here, so it must be a
            ' valid ORDER BY list.
            strQuery &= " ORDER BY " & strOrderBy

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    cmQuery.Parameters.AddRange(aspParams)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' The rows keep the server's sort order in the returned table.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database.</summary>
    ''' <param name="lngStockTakeLevelID">ID of the StockTakeLevel to retrieve.</param>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    Friend Shared Function GetDataTable( _
        ByVal lngStockTakeLevelID As Long) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            ' The filter is fixed to one ID. The result is a table rather than a single row.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID"

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' The ID travels as a bigint parameter inferred from the Long.
                    cmQuery.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Returns a table with zero or more rows, never Nothing, unlike
                        ' GetDataRow(Long), which returns Nothing when there is no match.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data table with data from the database in a certain sort order.</summary>
    ''' <param name="lngStockTakeLevelID">ID of the StockTakeLevel to retrieve.</param>
    ''' <returns>clsDtiStockTakeLevel.</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal lngStockTakeLevelID As Long) _
        As clsDtiStockTakeLevel

        ' This is assigned just before Fill, so no path returns without it.
        Dim dtData As clsDtiStockTakeLevel

        Try
            ' The sort text comes after the fixed ID filter. It affects the result only when more
            ' than one row shares the ID.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID ORDER BY " & strOrderBy

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)
                    ' Only the ID is parameterized. strOrderBy is already part of the query text.
                    cmQuery.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dtData = New clsDtiStockTakeLevel
                        ' Returns zero or more rows in the requested order.
                        daQuery.Fill(dtData)
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        Return dtData
    End Function

    ''' <summary>Fills a data set with data from the database.</summary>
    ''' <returns>clsDsiStockTakeLevel</returns>
    Friend Shared Function GetDataSet() As clsDsiStockTakeLevel
        ' This is assigned just before Fill, so no path returns without it.
        Dim dsData As clsDsiStockTakeLevel

        Try
            ' The whole table is read, with no filter and no sort.
            Dim strQuery As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            Using cnQuery As New SqlClient.SqlConnection(gConnectionString)
                cnQuery.Open()

                Using cmQuery As New SqlClient.SqlCommand(strQuery, cnQuery)

                    Using daQuery As New SqlClient.SqlDataAdapter(cmQuery)
                        dsData = New clsDsiStockTakeLevel
                        ' Fill with a source table name loads the rows into the data set's table
                        ' of that name and creates one if none exists. Renaming the table in
                        ' clsDsiStockTakeLevel would change where the rows land.
                        daQuery.Fill(dsData, "iStockTakeLevel")
                    End Using
                End Using

                cnQuery.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & ex.Message, ex)

        End Try

        ' Returns the data set holding the rows, loaded under the table name "iStockTakeLevel".
        Return dsData
    End Function

#End Region

End Class
