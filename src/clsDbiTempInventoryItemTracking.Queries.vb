' Reads rows of the iTempInventoryItemTracking table into typed row, table and data set objects.
' Each retrieval method builds a SELECT of the same three columns, opens its own connection from
' gConnectionString, and fills a freshly created typed container through a SqlDataAdapter. Any
' failure other than a thread abort is rethrown as an ApplicationException that keeps the original
' as its inner exception. Filters come either from a single key value or from caller-supplied
' SqlParameters, whose names without the '@' become column names. Sort text always passes through
' BuildOrderBy, which accepts only the three known columns and ASC or DESC.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

#Region "Data Retrieval Methods"

    ''' <summary>
    ''' Whitelist of sortable columns in their canonical spelling; BuildOrderBy copies the spelling
    ''' from here, not from the caller's text, into the SQL.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"TempInventoryItemTrackingID", "InventoryItemTrackingID", "TempInventoryItemTrackingSelected"}

    ''' <summary>
    ''' Turns a comma-separated sort expression into a bracketed ORDER BY list, e.g.
    ''' "inventoryitemtrackingid desc, [TempInventoryItemTrackingID]" becomes
    ''' "[InventoryItemTrackingID] DESC, [TempInventoryItemTrackingID]". An empty string or a
    ''' trailing comma yields an empty term and throws; when called from the Get methods, that throw
    ''' is inside their Try and is wrapped again.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed lets terms
            ' carry extra whitespace, so "  ID   DESC " still gives exactly two words.
            Dim astrWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero words (an empty term) or three or more words such as "ID DESC X" are rejected
            ' here.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrWords(0)
            ' Removes a single pair of enclosing brackets; "[]" has length 2, is left unchanged
            ' and then fails the whitelist match.
            If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            Dim strMatch As String = Nothing
            For Each strKnown As String In astrSortColumns
                ' Case-insensitive match; keeping the whitelist entry rather than the caller's
                ' text means the emitted SQL only ever contains known column names.
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
            Next
            ' The error reports the word as given, brackets included, so the caller sees their own
            ' input.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrWords(0))
            Dim strDirection As String = ""
            If astrWords.Length = 2 Then
                If String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' Direction is normalised to upper case with its leading space; when no
                    ' direction is given the string stays empty and the server's default ascending
                    ' order applies.
                    strDirection = " " & astrWords(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrWords(1))
                End If
            End If
            ' Every column is re-bracketed, whether or not the caller bracketed it.
            lstTerms.Add("[" & strMatch & "]" & strDirection)
        Next
        Return String.Join(", ", lstTerms.ToArray())
    End Function

    ''' <summary>
    ''' Returns the first row matching all parameters, ANDed together, or Nothing when none match.
    ''' String values are compared with LIKE, so the caller supplies any wildcards; other values use
    ''' equality. With no parameters there is no WHERE, and the first row of the whole table comes
    ''' back.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriTempInventoryItemTracking

        Dim row As clsDriTempInventoryItemTracking = Nothing

        Try

            Dim lstWhere As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' The '@' is required because the column name is derived by trimming it off;
                ' "@InventoryItemTrackingID" holding a Long gives "[InventoryItemTrackingID] =
                ' @InventoryItemTrackingID".
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' A string value "AB%" on "@InventoryItemTrackingID" gives
                    ' "[InventoryItemTrackingID] LIKE @InventoryItemTrackingID"; the value itself
                    ' stays a parameter and is never spliced into the text.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                ' Join here is the Visual Basic string Join; the clauses are only ANDed, so there
                ' is no way to express OR through this method.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnRossDb)
                    ' The caller's own parameter objects are attached to this command; a
                    ' SqlParameter can belong to only one parameter collection, so callers pass
                    ' fresh instances on each call.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        Using dtData As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                            daData.Fill(dtData)
                            ' Only the first row is kept; the query has no ORDER BY, so when
                            ' several rows match, which one is returned is not fixed.
                            If dtData.Rows.Count > 0 Then row = CType(dtData.Rows(0), clsDriTempInventoryItemTracking)
                        End Using
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not buried inside the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        ' Nothing here means no matching row; failures never reach this line because they throw.
        Return row

    End Function

    ''' <summary>
    ''' Looks up the row whose TempInventoryItemTrackingID equals the given key, returning Nothing
    ''' when there is none.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngTempInventoryItemTrackingID As Long) As clsDriTempInventoryItemTracking

        Dim row As clsDriTempInventoryItemTracking = Nothing

        Try

            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    ' AddWithValue with a Long sends the key as bigint.
                    cmdSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        Using dtData As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                            daData.Fill(dtData)
                            ' If more than one row carried the same key, only the first returned
                            ' by the server would be kept.
                            If dtData.Rows.Count > 0 Then row = CType(dtData.Rows(0), clsDriTempInventoryItemTracking)
                        End Using
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return row

    End Function

    ''' <summary>
    ''' Loads every row of the table; an empty table, not Nothing, comes back when there are no
    ''' rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        ' The table is only assigned inside the Try, but every failure path
                        ' throws, so the Return below is reached only after the assignment.
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Loads every row in the order described by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            ' BuildOrderBy runs while the SQL text is built, before the connection opens, so a bad
            ' sort expression costs no round trip.
            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Loads rows where each parameter's column equals its value. Unlike the Like variants, strings
    ''' are compared with '=' here, so '%' in a value is matched literally. No parameters means no
    ''' filter.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim lstWhere As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' Same naming rule as the Like variants: the parameter name minus '@' must be a
                ' real column, or the server rejects the query.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnRossDb)
                    ' Fresh SqlParameter instances are needed per call for the same reason as in
                    ' GetDataRowLike.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Equality filter as in GetDataTable with parameters, followed by a validated sort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim lstWhere As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the optional WHERE because SQL requires that order; an
            ' empty parameter list leaves a plain sorted SELECT.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnRossDb)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Loads all rows matching the parameters, with LIKE for string values and '=' for all others,
    ''' ANDed together.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim lstWhere As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the value's runtime type, so a numeric value passed as a
                ' string is compared with LIKE.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnRossDb)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' LIKE-based filter as in GetDataTableLike, followed by a validated sort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim lstWhere As New List(Of String)

            Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' The sort is validated only after the WHERE clauses are built; either step can throw,
            ' and both throws are wrapped by the Catch below.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnRossDb)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Returns a table holding the rows whose TempInventoryItemTrackingID equals the key, empty
    ''' when there is none.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngTempInventoryItemTrackingID As Long) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    ' Bound as bigint through AddWithValue, just as in GetDataRow.
                    cmdSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Key lookup as in GetDataTable with a key, with the rows ordered by the validated sort
    ''' expression.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngTempInventoryItemTrackingID As Long) As clsDtiTempInventoryItemTracking

        Dim table As clsDtiTempInventoryItemTracking

        Try

            ' The WHERE clause is fixed here, so only the ORDER BY part comes from caller text,
            ' and BuildOrderBy limits it to whitelisted columns.
            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    cmdSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        table = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
                        daData.Fill(table)
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return table

    End Function

    ''' <summary>
    ''' Loads every row into a new typed data set rather than a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiTempInventoryItemTracking

        Dim ds As clsDsiTempInventoryItemTracking

        Try

            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        ds = New clsDsiTempInventoryItemTracking()
                        ' The table name makes the adapter fill the data set's table of that name
                        ' instead of adding a new default "Table".
                        daData.Fill(ds, "iTempInventoryItemTracking")
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Sorted version of GetDataSet; the order is set by the SQL, so the rows arrive in the data
    ''' set already sorted.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTempInventoryItemTracking

        Dim ds As clsDsiTempInventoryItemTracking

        Try

            Dim strSqlText As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnRossDb As New SqlConnection(gConnectionString)
                cnRossDb.Open()
                Using cmdSelect As New SqlCommand(strSqlText, cnRossDb)
                    Using daData As New SqlDataAdapter(cmdSelect)
                        ds = New clsDsiTempInventoryItemTracking()
                        ' Filled under the same table name as in GetDataSet, so both methods
                        ' populate the same table in the typed data set.
                        daData.Fill(ds, "iTempInventoryItemTracking")
                    End Using
                End Using
                cnRossDb.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
        End Try

        Return ds

    End Function

#End Region

End Class
