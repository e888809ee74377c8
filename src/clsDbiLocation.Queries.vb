' Reads rows of the iLocation table, always the same four columns, and returns them as a single
' typed row, a typed table or a typed data set. Each method builds its SQL text first, then opens
' a fresh connection from ApplicationVariables.gConnectionString, runs the command through an
' SqlDataAdapter and disposes everything before returning. Filtering comes either from one Long
' location ID or from caller-supplied SqlParameters whose names double as column names. Sorting
' variants pass the caller's text through ValidateOrderBy, which checks it against
' astrSortColumns. Any failure other than a thread abort reaches the caller as an
' ApplicationException wrapping the original.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiLocation

    ''' <summary>
    ''' Column whitelist for ValidateOrderBy, compared case-insensitively; a column added to the
    ''' SELECT lists must also be added here before callers can sort by it.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns As String() = {"LocationID", "LocationName", "SiteID", "LocationIsActive"}

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriLocation
        Dim drResult As clsDriLocation = Nothing
        ' Everything from building the SQL to filling the table sits inside this Try, so a bad
        ' parameter name raised below is wrapped again by the general handler.
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                ' The column name is the parameter name with '@' removed, so a name without the
                ' prefix cannot be turned into a matching placeholder and is rejected before any
                ' connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Only String values get LIKE; numbers, Booleans and any other value type fall
                    ' back to equality.
                    If TypeOf spParam.Value Is String Then
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam
            ' With no parameters the WHERE clause is left out and every row is a candidate; with
            ' several, for example @SiteID and @LocationIsActive, the text becomes "WHERE [SiteID]
            ' = @SiteID AND [LocationIsActive] = @LocationIsActive".
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    ' The same parameter objects that named the columns now supply the values, so
                    ' each placeholder in the WHERE text has a matching entry.
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        Using dtiLocations As New clsDtiLocation
                            dadDB.Fill(dtiLocations)
                            ' With no ORDER BY, SQL does not define which matching row comes
                            ' first; the cast succeeds only if clsDtiLocation produces
                            ' clsDriLocation rows.
                            If dtiLocations.Rows.Count > 0 Then drResult = CType(dtiLocations.Rows(0), clsDriLocation)
                        End Using
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception, so callers can still reach
            ' the provider's error details.
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return drResult
    End Function

    ''' <summary>
    ''' Looks up one location by ID; returns Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngLocationID As Long) As clsDriLocation
        Dim drResult As clsDriLocation = Nothing
        Try
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    ' AddWithValue infers the SQL type from the Long argument, so the ID is sent
                    ' as a bigint value.
                    cmdDB.Parameters.AddWithValue("@LocationID", lngLocationID)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        Using dtiLocations As New clsDtiLocation
                            dadDB.Fill(dtiLocations)
                            ' Only the first row is taken; a table of zero rows leaves drResult as
                            ' Nothing.
                            If dtiLocations.Rows.Count > 0 Then drResult = CType(dtiLocations.Rows(0), clsDriLocation)
                        End Using
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return drResult
    End Function

    ''' <summary>
    ''' Returns every row of iLocation, unfiltered and unsorted.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        ' dtiDT is assigned only here; if anything earlier fails the Catch
                        ' rethrows, so the Return below never sees an unassigned variable.
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Returns all rows sorted by the caller's ORDER BY text, which must pass ValidateOrderBy, for
    ''' example "LocationName DESC, SiteID".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            ' ValidateOrderBy runs while the string is built, before the connection opens, so an
            ' invalid sort throws without touching the database.
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] ORDER BY " & ValidateOrderBy(strOrderBy)
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Equality-only filter: unlike the Like methods, string values here must match exactly, so
    ''' "North%" finds only a name literally containing the percent sign.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                ' Same naming rule as the Like variants: "@SiteID" becomes the column [SiteID].
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort; parameters become the WHERE clause and
    ''' strOrderBy the ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' WHERE has to be appended before ORDER BY because SQL requires that clause order.
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            ' Validation happens after the parameter loop, so a bad parameter name is reported
            ' ahead of a bad sort order.
            strSQL = strSQL & " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Table counterpart of GetDataRowLike: returns all matching rows rather than the first, with
    ''' LIKE for string values and equality otherwise.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The choice depends on the runtime type of Value, so a string-typed parameter
                    ' whose Value holds a number is still compared with equality.
                    If TypeOf spParam.Value Is String Then
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Same LIKE-or-equality choice as GetDataTableLike, driven by whether Value
                    ' holds a String.
                    If TypeOf spParam.Value Is String Then
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            ' The sort is appended only after the WHERE clause is complete, matching SQL clause
            ' order.
            strSQL = strSQL & " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Returns the rows whose LocationID equals the argument as a table instead of a single row; an
    ''' unknown ID gives an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngLocationID As Long) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddWithValue("@LocationID", lngLocationID)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' ID lookup with a validated sort; the ORDER BY only matters if more than one row shares the
    ''' ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngLocationID As Long) As clsDtiLocation
        Dim dtiDT As clsDtiLocation
        Try
            ' Both the fixed WHERE and the validated ORDER BY are part of one literal expression,
            ' so validation still runs before the connection opens.
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID ORDER BY " & ValidateOrderBy(strOrderBy)
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddWithValue("@LocationID", lngLocationID)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dtiDT = New clsDtiLocation
                        dadDB.Fill(dtiDT)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dtiDT
    End Function

    ''' <summary>
    ''' Fills a typed data set with every row instead of a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiLocation
        Dim dsiDS As clsDsiLocation
        Try
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dsiDS = New clsDsiLocation
                        ' The table name argument makes the adapter load into the data set table
                        ' named "iLocation" rather than a default name such as "Table".
                        dadDB.Fill(dsiDS, "iLocation")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dsiDS
    End Function

    ''' <summary>
    ''' Data set version of GetDataTableSort; the sort text must pass ValidateOrderBy first.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiLocation
        Dim dsiDS As clsDsiLocation
        Try
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] ORDER BY " & ValidateOrderBy(strOrderBy)
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dsiDS = New clsDsiLocation
                        ' Loaded into the "iLocation" table of the data set, as in GetDataSet, so
                        ' callers find the sorted rows under that name.
                        dadDB.Fill(dsiDS, "iLocation")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dsiDS
    End Function

    ''' <summary>
    ''' Data set version of the equality filter: each parameter name minus '@' names a column, and
    ''' conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlParameter()) As clsDsiLocation
        Dim dsiDS As clsDsiLocation
        Try
            Dim sbSql As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam As SqlParameter In aspParams
                ' Rejecting names without '@' keeps every generated placeholder aligned with a
                ' parameter that exists in the command.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Equality only; this data set variant never uses LIKE.
                    sbSql.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If sbSql.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(sbSql.ToArray, " AND ")
            End If
            Using cnnDB As New SqlConnection(ApplicationVariables.gConnectionString)
                cnnDB.Open()
                Using cmdDB As New SqlCommand(strSQL, cnnDB)
                    cmdDB.Parameters.AddRange(aspParams)
                    Using dadDB As New SqlDataAdapter(cmdDB)
                        dsiDS = New clsDsiLocation
                        ' Rows land in the data set's "iLocation" table, whatever filter produced
                        ' them.
                        dadDB.Fill(dsiDS, "iLocation")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exTA As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & ex.Message, ex)
        End Try
        Return dsiDS
    End Function

    ' Accepts only a comma-separated list of the table's columns, each optionally followed by ASC or DESC.
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' Null or empty text is handed back untouched without any check.
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        ' Each comma-separated term is checked alone, so "LocationName DESC, [SiteID]" is checked
        ' as "LocationName DESC" and " [SiteID]".
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with empty entries removed means extra whitespace
            ' around a term is ignored; an empty term, as in "SiteID,,LocationName", yields no
            ' words and fails below.
            Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term is one word, or two words where the second is ASC or DESC in any case;
            ' "LocationName DROP" or three words fail here.
            Dim blnValid As Boolean = astrWords.Length = 1 OrElse (astrWords.Length = 2 AndAlso (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            If blnValid Then
                Dim strColumn As String = astrWords(0)
                ' Square brackets around the column are removed only for the comparison, so
                ' "[SiteID]" is checked as SiteID.
                If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length >= 2 Then
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)
                End If
                ' Case-insensitive match against astrSortColumns, so "locationname asc" is
                ' accepted.
                blnValid = astrSortColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase)
            End If
            If Not blnValid Then
                ' The whole original string goes into the message, not only the failing term.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next strTerm
        ' The caller's text is returned exactly as given, brackets and spacing included, not a
        ' rebuilt copy.
        Return strOrderBy
    End Function

End Class
