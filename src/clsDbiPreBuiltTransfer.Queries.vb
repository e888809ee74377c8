' Reads rows of the iPreBuiltTransfer table into typed ADO.NET containers: a single typed row, a
' typed DataTable or a typed DataSet. Each shared function builds a SELECT of the same three
' columns. It can add a WHERE clause from the key or from caller-supplied SqlParameters, and an
' ORDER BY from a checked sort string. It then opens its own connection from
' ApplicationVariables.gConnectionString and fills a new container through a SqlDataAdapter. No
' state is kept between calls, and each connection, command and adapter is created and disposed
' inside the call.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiPreBuiltTransfer

#Region "Public GetDataRow Methods"

    ''' <summary>
    ''' Returns the only row retrieved by the query for the requested parameters.
    ''' </summary>
    ''' <returns>DataRow containing all of the columns in the Table.</returns>
    Friend Shared Function GetDataRow(ByVal lngPreBuiltTransferID As Long _
    ) As clsDbiPreBuiltTransfer.clsDriPreBuiltTransfer
        Dim strSQL As String
        Try
            ' The key is passed as a parameter, so only rows with this ID come back; AddWithValue
            ' infers a bigint parameter from the Long.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using cnRDA As New SqlConnection(ApplicationVariables.gConnectionString)
                cnRDA.Open()
                Using cmRDA As New SqlCommand(strSQL, cnRDA)
                    cmRDA.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                    Using daRDA As New SqlDataAdapter(cmRDA)
                        ' The typed table is filled, rather than a plain DataTable, so that its
                        ' rows can be cast to the typed row class below; the cast depends on this
                        ' table creating rows of that class.
                        Using dt As New clsDtiPreBuiltTransfer
                            daRDA.Fill(dt)
                            ' With no matching row the If is skipped and the function returns
                            ' Nothing, its default return value, so callers must test for Nothing;
                            ' with several rows only the first is returned.
                            If dt.Rows.Count > 0 Then
                                GetDataRow = DirectCast(dt.Rows(0), clsDriPreBuiltTransfer)
                            End If
                        End Using
                    End Using
                End Using
                ' Close runs only on success; the enclosing Using also closes the connection when
                ' an exception leaves the block.
                cnRDA.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so the general handler below does not
            ' wrap it in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure is rewrapped with the method and table name; the original
            ' exception stays as InnerException, which keeps its stack trace. This covers opening
            ' the connection, running the query, filling and the cast.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Public GetDataTable Methods"

    ''' <summary>
    ''' Returns a typed DataTable containing all of the data in this table
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Try
            ' No WHERE and no ORDER BY, so every row comes back in whatever order the server
            ' returns.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        ' The function name serves as the result variable; it is assigned before
                        ' Fill so that the adapter loads rows into the instance that is returned.
                        GetDataTable = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTable)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure while filling drops the partly filled table; the caller gets only this
            ' wrapped exception.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing all of the data in this table, sorted
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Try
            ' ORDER BY cannot take a SqlParameter, so the text is checked before it is joined into
            ' the SQL. The pattern is case-insensitive. It accepts a comma-separated list of
            ' terms. Each term is a word-character name, optionally in brackets, optionally
            ' followed by one dot and a second name, and optionally followed by ASC or DESC. For
            ' example, "[ItemID] desc, PreBuiltQuantity" passes, while "LEN(ItemID)" and an empty
            ' string fail.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' The throw sits inside the Try, so callers get it wrapped by the catch below,
                ' with "Invalid sort expression: ..." at the end of the message. A Nothing
                ' strOrderBy makes Regex.IsMatch throw ArgumentNullException, which is wrapped the
                ' same way.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The pattern does not check column names against the table, so an unknown name passes
            ' the check and fails at Fill with a SQL error.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] ORDER BY " & strOrderBy
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTableSort = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table that match the given parameters
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Dim lstSQL As New List(Of String)
        Try
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            ' Each parameter becomes one equality test on the column named like it. For example,
            ' "@ItemID" with value 7 adds "[ItemID] = @ItemID".
            For Each pmtPMT As SqlParameter In aspParams
                ' The name is written into the SQL text as the placeholder, so it must begin with
                ' '@'. A Nothing element in the array throws a NullReferenceException here, which
                ' is wrapped by the catch.
                If Not pmtPMT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmtPMT.ParameterName)
                End If
                ' Trim removes '@' from both ends, so "@ItemID" gives "ItemID". Parameters must be
                ' named exactly after table columns, because the name is the only place the column
                ' comes from.
                lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmtPMT.ParameterName)
            Next
            ' With no parameters the list is empty, no WHERE is added and all rows are returned.
            ' Two parameters, @ItemID and @PreBuiltQuantity, give " WHERE [ItemID] = @ItemID AND
            ' [PreBuiltQuantity] = @PreBuiltQuantity"; conditions are only ever joined with AND.
            If lstSQL.Count > 0 Then
                strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")
            End If
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    ' Only names reach the SQL text; values travel as parameters. Because each
                    ' test uses "=", a DBNull value does not match NULL columns under default SQL
                    ' Server null handling.
                    cmTBL.Parameters.AddRange(aspParams)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTable = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTable)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table that match the given parameters, sorted
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Dim lstSQL As New List(Of String)
        Try
            ' The sort text is checked before any SQL is built, with the same pattern as the other
            ' sorted functions, so a bad sort fails before the connection is opened.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            For Each pmtPMT As SqlParameter In aspParams
                If Not pmtPMT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmtPMT.ParameterName)
                End If
                ' The WHERE terms are built the same way as in the unsorted overload; only the
                ' ORDER BY below is added.
                lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmtPMT.ParameterName)
            Next
            If lstSQL.Count > 0 Then
                strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause. For example, "@ItemID" with sort
            ' "PreBuiltQuantity DESC" gives "... WHERE [ItemID] = @ItemID ORDER BY
            ' PreBuiltQuantity DESC".
            strSQL += " ORDER BY " & strOrderBy
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    cmTBL.Parameters.AddRange(aspParams)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTableSort = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table that match the given parameters (LIKE for strings)
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Dim lstSQL As New List(Of String)
        Try
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            For Each pmtPMT As SqlParameter In aspParams
                If Not pmtPMT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmtPMT.ParameterName)
                End If
                ' Only String values switch to LIKE; numbers, dates and DBNull keep "=". No
                ' wildcards are added, so the caller puts % or _ in the value: "AB%" matches
                ' values starting with AB, while "AB" without a wildcard matches only AB.
                If TypeOf pmtPMT.Value Is String Then
                    lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmtPMT.ParameterName)
                Else
                    lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmtPMT.ParameterName)
                End If
            Next
            If lstSQL.Count > 0 Then
                strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")
            End If
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    ' The SQL text already names each parameter as its placeholder, so the array
                    ' is attached unchanged and each value is bound by name.
                    cmTBL.Parameters.AddRange(aspParams)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTableLike = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTableLike)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table that match the given parameters (LIKE for strings), sorted
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Dim lstSQL As New List(Of String)
        Try
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            For Each pmtPMT As SqlParameter In aspParams
                If Not pmtPMT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmtPMT.ParameterName)
                End If
                ' The choice between LIKE and "=" is made for each parameter, so lists can be
                ' mixed. For example, @ItemID = "10%" and @PreBuiltQuantity = 5 give "WHERE
                ' [ItemID] LIKE @ItemID AND [PreBuiltQuantity] = @PreBuiltQuantity".
                If TypeOf pmtPMT.Value Is String Then
                    lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pmtPMT.ParameterName)
                Else
                    lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmtPMT.ParameterName)
                End If
            Next
            If lstSQL.Count > 0 Then
                strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")
            End If
            ' The ORDER BY is added last, after the optional WHERE, so sorting works with or
            ' without filter parameters.
            strSQL += " ORDER BY " & strOrderBy
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    cmTBL.Parameters.AddRange(aspParams)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTableLikeSort = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table with the given key
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngPreBuiltTransferID As Long) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Try
            ' Same query as GetDataRow, but the result stays a table, so an ID with no row gives
            ' an empty table rather than Nothing.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    cmTBL.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTable = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTable)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataTable containing the rows of this table with the given key, sorted
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPreBuiltTransferID As Long) _
    As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Dim strSQL As String
        Try
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The key filter comes before the caller's ORDER BY; the sort changes the output only
            ' when more than one row has this ID.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE [PreBuiltTransferID] = @PreBuiltTransferID ORDER BY " & strOrderBy
            Using cnTBL As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTBL.Open()
                Using cmTBL As New SqlCommand(strSQL, cnTBL)
                    cmTBL.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                    Using daTBL As New SqlDataAdapter(cmTBL)
                        GetDataTableSort = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
                        daTBL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnTBL.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Public GetDataSet Methods"

    ''' <summary>
    ''' Returns a typed DataSet with only one DataTable containing all of the data in this table
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiPreBuiltTransfer
        Dim strSQL As String
        Try
            ' Unfiltered and unsorted, like the parameterless GetDataTable, but the rows are
            ' delivered inside a typed DataSet.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            Using cnDST As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDST.Open()
                Using cmDST As New SqlCommand(strSQL, cnDST)
                    Using daDST As New SqlDataAdapter(cmDST)
                        ' The DataSet is created empty. Fill with the name "iPreBuiltTransfer"
                        ' loads rows into the DataSet's table of that name, or adds a new table
                        ' with that name if the DataSet has none.
                        GetDataSet = New clsDsiPreBuiltTransfer
                        daDST.Fill(GetDataSet, "iPreBuiltTransfer")
                    End Using
                End Using
                cnDST.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataSet with only one DataTable containing all of the data in this table, sorted
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
    As clsDsiPreBuiltTransfer
        Dim strSQL As String
        Try
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The sort string has already passed the pattern check above; column names are still
            ' checked only by SQL Server when Fill runs.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] ORDER BY " & strOrderBy
            Using cnDST As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDST.Open()
                Using cmDST As New SqlCommand(strSQL, cnDST)
                    Using daDST As New SqlDataAdapter(cmDST)
                        GetDataSetSort = New clsDsiPreBuiltTransfer
                        ' Rows go into the table named "iPreBuiltTransfer", the same target as in
                        ' GetDataSet, so callers read the result the same way whether or not it is
                        ' sorted.
                        daDST.Fill(GetDataSetSort, "iPreBuiltTransfer")
                    End Using
                End Using
                cnDST.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed DataSet with only one DataTable containing the rows of this table that match the given parameters
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiPreBuiltTransfer
        Dim strSQL As String
        Dim lstSQL As New List(Of String)
        Try
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            For Each pmtPMT As SqlParameter In aspParams
                If Not pmtPMT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmtPMT.ParameterName)
                End If
                ' As in GetDataTable, "@ItemID" adds "[ItemID] = @ItemID", with '@' trimmed from
                ' both ends to form the column name.
                lstSQL.Add("[" & pmtPMT.ParameterName.Trim(New Char() {"@"c}) & "] = " & pmtPMT.ParameterName)
            Next
            If lstSQL.Count > 0 Then
                ' No parameters means no WHERE, so all rows of the table fill the DataSet.
                strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")
            End If
            Using cnDST As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDST.Open()
                Using cmDST As New SqlCommand(strSQL, cnDST)
                    ' The parameters are attached after the SQL text is fully built; their names
                    ' must match the placeholders written into the WHERE clause above.
                    cmDST.Parameters.AddRange(aspParams)
                    Using daDST As New SqlDataAdapter(cmDST)
                        GetDataSet = New clsDsiPreBuiltTransfer
                        daDST.Fill(GetDataSet, "iPreBuiltTransfer")
                    End Using
                End Using
                cnDST.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from the name check, opening the connection or filling all reach this handler
            ' and are rethrown with the GetDataSet method name and the table name.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table """ & "iPreBuiltTransfer" & """: " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
