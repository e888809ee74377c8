' Reads rows of the iTempSynch table from SQL Server into the typed classes clsDriTempSynch,
' clsDtiTempSynch and clsDsiTempSynch. Every query method opens its own connection from
' ApplicationVariables.gConnectionString and runs one SELECT of the same ten columns. It fills a
' new container and disposes the connection, command and adapter before returning, so calls share
' no state. Filters come either from a Guid key or from caller-supplied SqlParameter objects whose
' names become column names, and the sort variants first pass the ORDER BY text through
' SafeOrderBy. Any failure other than a thread abort is rethrown as an ApplicationException that
' names the method and wraps the original error.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTempSynch

    ''' <summary>
    ''' Returns a <see cref="clsDriTempSynch">clsDriTempSynch</see> object filled with the data taken from the input record.
    ''' </summary>
    ''' <returns>A <see cref="clsDriTempSynch">clsDriTempSynch</see> object filled with data from the input record.</returns>
    ''' <param name="guidTempSynchID">The identity of a TempSynch id.TempSynchID.</param>
    ''' <remarks>Returns <em>Nothing</em> if the id.TempSynchID does not exist.</remarks>
    Friend Shared Function GetDataRow(guidTempSynchID As System.Guid) As clsDriTempSynch
        ' Stays Nothing unless the query returns a row, which is how a missing key reaches the
        ' caller instead of an exception.
        Dim dr As clsDriTempSynch = Nothing
        Try
            ' The key is sent as the @TempSynchID parameter instead of being concatenated into the
            ' text, so the Guid's string form never becomes part of the SQL.
            Const strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID"

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    ' AddWithValue infers the parameter type from the Guid, so the value is sent
                    ' as a uniqueidentifier.
                    cm.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        Using dt As New clsDtiTempSynch
                            ' The connection is already open, so Fill uses it as it is and leaves
                            ' it open afterwards. With no matching row the table stays empty and
                            ' nothing fails.
                            da.Fill(dt)

                            ' Zero rows gives Nothing. If several rows share the key, only the
                            ' first row the server returns is used, and no ORDER BY decides which
                            ' one that is.
                            If dt.Rows.Count > 0 Then
                                ' DirectCast needs the row's runtime type to be clsDriTempSynch.
                                ' An InvalidCastException here would be caught below and wrapped
                                ' like any other error.
                                dr = DirectCast(dt.Rows(0), clsDriTempSynch)
                            End If
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            ' A thread abort is passed on as it is, so it is not hidden inside an
            ' ApplicationException. This clause must stay before the general System.Exception
            ' clause, because catch clauses are tried in order.
            Throw
        Catch caught As System.Exception
            ' The original exception is kept as InnerException, so callers can still inspect the
            ' SQL error or its stack while the message names the method and the table.
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        ' Reached only when no exception escaped, so dr is either the found row or Nothing.
        Return dr
    End Function

    ''' <summary>
    ''' Returns every row of iTempSynch in server order. An empty table gives an empty
    ''' clsDtiTempSynch, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Const strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        ' dt is assigned only inside the Using block. The Return below is reached
                        ' only after this line has run, because any earlier failure leaves the
                        ' method through the Catch.
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' The whole argument must pass SafeOrderBy, so a caller passes text such as "JobID DESC,
    ''' ItemID" and gets the full table in that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Const strSQLBase As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] ORDER BY "

            ' SafeOrderBy runs inside the Try and before any connection is opened. A rejected sort
            ' string therefore surfaces as the wrapped ApplicationException below.
            Dim strSQL As String = strSQLBase & SafeOrderBy(strOrderBy)

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    Friend Shared Function GetDataTable(ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            ' The loop builds only the SQL text. The parameter values are bound later by AddRange,
            ' so they never appear inside the SQL string.
            For Each spParam As IDataParameter In aspParams
                ' The leading @ is required because the same name serves as the placeholder in the
                ' SQL and, without the @, as the column name. The check fires before any
                ' connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: a parameter named "@JobID" yields "[JobID] = @JobID". Trim removes @
                ' from both ends of the name, so only the bare column name goes inside the
                ' brackets.
                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With parameters "@JobID" and "@ItemID" the text ends in " WHERE [JobID] = @JobID AND
            ' [ItemID] = @ItemID". With no parameters, no WHERE is added.
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    ' The caller's parameter objects are attached to this command. A SqlParameter
                    ' already in another command's collection is rejected with an
                    ' ArgumentException, so callers pass new parameter objects on each call.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Applies the same filter as the parameter overload of GetDataTable, followed by an ORDER BY
    ''' that SafeOrderBy has checked.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As IDataParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")
            ' The ORDER BY goes after the WHERE text, which matches SQL clause order. An empty or
            ' Nothing sort string is rejected rather than leaving a dangling ORDER BY.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Works like the parameter overload of GetDataTable, except that string-valued parameters are
    ''' matched with LIKE, so the caller puts any wildcards in the value itself.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As IDataParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice rests on the runtime type of Value. A String value of "%123%" for
                ' "@SerialNumber" gives "[SerialNumber] LIKE @SerialNumber" and matches any serial
                ' containing 123. A string without % or _ behaves much like equality.
                If TypeOf spParam.Value Is String Then
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Guids, numbers and DBNull.Value are not Strings, so they get plain equality.
                    ' Under SQL comparison rules, "= NULL" matches no row.
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Combines the LIKE filter of GetDataTableLike with a checked ORDER BY. The filter text is
    ''' built first, so the ORDER BY always ends the statement.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As IDataParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")
            ' Example: strOrderBy "InventoryRemoveQuantity DESC" with one string parameter
            ' "@SerialNumber" ends the text in " WHERE [SerialNumber] LIKE @SerialNumber ORDER BY
            ' InventoryRemoveQuantity DESC".
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Runs the same query as GetDataRow but returns the whole typed table, so a missing key gives
    ''' an empty table instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(guidTempSynchID As System.Guid) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Const strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID"

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Sorting a result for a single key matters only when several rows share the TempSynchID. The
    ''' sort text is validated and then appended after the fixed WHERE clause, which ends in "ORDER
    ''' BY ".
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, guidTempSynchID As System.Guid) As clsDtiTempSynch
        Dim dt As clsDtiTempSynch
        Try
            Const strSQLBase As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID ORDER BY "
            Dim strSQL As String = strSQLBase & SafeOrderBy(strOrderBy)

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        dt = New clsDtiTempSynch
                        da.Fill(dt)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Fills a typed DataSet instead of a table, with all rows in server order.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiTempSynch
        Dim ds As clsDsiTempSynch
        Try
            Const strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        ds = New clsDsiTempSynch
                        ' Passing "iTempSynch" as the source table name makes the adapter fill the
                        ' dataset's table of that name. The adapter creates such a table only if
                        ' the dataset has none.
                        da.Fill(ds, "iTempSynch")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return ds
    End Function

    Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsiTempSynch
        Dim ds As clsDsiTempSynch
        Try
            Const strSQLBase As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] ORDER BY "

            ' Validation happens before the dataset is created, so a bad sort string leaves ds
            ' unassigned and the method exits through the Catch.
            Dim strSQL As String = strSQLBase & SafeOrderBy(strOrderBy)

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        ds = New clsDsiTempSynch
                        da.Fill(ds, "iTempSynch")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return ds
    End Function

    Friend Shared Function GetDataSet(ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiTempSynch
        Dim ds As clsDsiTempSynch
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As IDataParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' An empty parameter array adds no WHERE, which makes this call return the same rows
            ' as GetDataSet with no arguments.
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using cn As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cm As New System.Data.SqlClient.SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    Using da As New System.Data.SqlClient.SqlDataAdapter(cm)
                        ds = New clsDsiTempSynch
                        da.Fill(ds, "iTempSynch")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch caught As System.Threading.ThreadAbortException
            Throw
        Catch caught As System.Exception
            Throw New System.ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & caught.Message, caught)
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Accepts only a comma separated list of the table's columns, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function SafeOrderBy(strOrderBy As String) As String
        ' Each comma-separated part must be one of the ten selected column names, optionally in
        ' square brackets and optionally followed by whitespace and ASC or DESC. Spaces are
        ' allowed around the part, and matching ignores case.
        Const strPattern As String = "^\s*\[?(TempSynchID|TaskItemID|InventoryRemoveID|JobID|InventoryRemoveQuantity|InventoryRemoveJobNo|SerialNumber|ItemID|InventoryID|TempSynchMachine)\]?(\s+(ASC|DESC))?\s*$"
        ' Nothing is rejected here because Split cannot be called on it. The caller's Catch then
        ' wraps this exception like any other.
        If strOrderBy Is Nothing Then Throw New System.ApplicationException("Sort order missing.")
        ' Splitting on commas lets each sort key be checked on its own: "jobid desc, [ItemID]"
        ' gives "jobid desc" and " [ItemID]", and both match. An empty string splits into one
        ' empty part that fails the pattern, and so does the empty part after a trailing comma.
        For Each strPart As String In strOrderBy.Split(","c)
            ' One bad part rejects the whole string, and the message repeats the full input.
            If Not Regex.IsMatch(strPart, strPattern, RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
        Next
        ' The input is returned unchanged rather than rebuilt, so its case and spacing reach the
        ' SQL as given. That is possible because every part matched a pattern anchored at both
        ' ends.
        Return strOrderBy
    End Function
End Class
