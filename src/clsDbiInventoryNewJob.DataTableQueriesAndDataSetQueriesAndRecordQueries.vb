' Reads rows of the iInventoryNewJob table and returns them either as a filled
' clsDtiInventoryNewJob table or as a clsDsiInventoryNewJob dataset whose table is named
' "iInventoryNewJob". Each reader builds one SELECT of the same eight columns and filters it in
' one of two ways: by a single InventoryNewJobID value, or by caller-supplied SqlParameters whose
' names become column names. The "Like" readers match string values with LIKE. The "Sort" readers
' append an ORDER BY clause that BuildOrderBy checks against the astrSortColumns list. Every
' reader opens its own connection from gConnectionString and wraps any failure, except a thread
' abort, in an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend Class clsDbiInventoryNewJob

#Region "Methods (14) "

    '     A Function to do your query
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryNewJob
        ' Filters by any mix of columns and sorts the result. Each parameter adds one condition,
        ' and the conditions are joined with AND. A parameter holding a String value is compared
        ' with LIKE, and any other value is compared with =.
        Try
            Dim lstWhere As New List(Of String)()
            ' Building SQL by string concat is a risky habit. BE CAREFULL!
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            For Each param In aspParams
                ' The column name comes from the parameter name with its '@' stripped, so the '@'
                ' is required. For example, "@InventoryNewJobSite" becomes "[InventoryNewJobSite]
                ' LIKE @InventoryNewJobSite". Trim removes '@' from both ends of the name.
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + param.ParameterName)
                End If
                ' Only String values get LIKE, so wildcards come from the caller's value. "North%"
                ' matches every site starting with North. Numbers, dates, DBNull.Value and Nothing
                ' are not Strings and fall through to an equality test.
                If TypeOf param.Value Is String Then
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] LIKE " + param.ParameterName)
                Else
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] = " + param.ParameterName)
                End If
            Next
            ' With no parameters the WHERE clause is left out and every row is read.
            If lstWhere.Count > 0 Then
                strSql += " WHERE " + Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY must come after WHERE. If BuildOrderBy rejects the sort text, its exception
            ' is raised inside this Try and comes back wrapped by the Catch below, so no query is
            ' sent.
            strSql += " ORDER BY " + BuildOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' The caller's parameter objects are attached as they are, so their names must
                    ' match the placeholders written into the WHERE text above.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dtReturn As New clsDtiInventoryNewJob()
                        ' The connection is already open, so Fill uses it and leaves it open.
                        ' Result columns are matched to the typed table's columns by name.
                        da.Fill(dtReturn)
                        GetDataTableLikeSort = dtReturn
                    End Using
                End Using
                ' End Using also closes the connection, so it is released even when Open, Fill or
                ' the command throws.
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it isn't wrapped like the other errors
            ' below.
            Throw
        Catch ex As Exception
            ' The message carries the GetDataTable prefix, and ex is kept as InnerException so the
            ' underlying SqlException stays available.
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTable(ByVal lngInventoryNewJobID As Long) As clsDtiInventoryNewJob
        ' Reads the single row with the given InventoryNewJobID. If no row matches, an empty table
        ' is returned rather than Nothing.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' AddWithValue with a Long gives the parameter a bigint type, and the ID never
                    ' enters the SQL text.
                    cmd.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dtReturn As New clsDtiInventoryNewJob()
                        da.Fill(dtReturn)
                        GetDataTable = dtReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,  ByVal lngInventoryNewJobID As Long) As clsDtiInventoryNewJob
        ' Works like GetDataTable but appends a checked ORDER BY. With one ID the result has at
        ' most as many rows as share that ID, so the sort only matters when more than one row
        ' shares it.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] WHERE [InventoryNewJobID] = @InventoryNewJobID ORDER BY " + BuildOrderBy(strOrderBy)
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dtReturn As New clsDtiInventoryNewJob()
                        da.Fill(dtReturn)
                        GetDataTableSort = dtReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataSet() As clsDsiInventoryNewJob
        ' Reads every row of the table without filter or order, so the row order is whatever the
        ' server returns.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        ' Naming the table in Fill puts the rows into the dataset's table called
                        ' "iInventoryNewJob" instead of a default-named table.
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSet = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    '     A Function to do your query
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryNewJob
        ' Reads every row in the order given by strOrderBy. An invalid sort text throws before the
        ' connection is opened.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] ORDER BY " + BuildOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSetSort = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function


    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJob
        ' Filters by equality on every parameter, string values included. Use GetDataSetLike for
        ' pattern matching.
        Try

            Dim lstWhere As New List(Of String)()
            ' Building SQL by string concat is a risky habit. BE CAREFULL!
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            For Each param In aspParams
                ' The '@' check comes first because the column name is the parameter name with '@'
                ' trimmed. "@InventoryNewJobNo" yields "[InventoryNewJobNo] = @InventoryNewJobNo".
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + param.ParameterName)
                End If
                ' Two parameters produce "[A] = @A AND [B] = @B". The same text is used regardless
                ' of the value's type.
                lstWhere.Add("[" + param.ParameterName.Trim("@") + "] = " + param.ParameterName)
            Next
            ' An empty parameter list leaves the query unfiltered and returns all rows.
            If lstWhere.Count > 0 Then
                strSql += " WHERE " + Join(lstWhere.ToArray(), " AND ")
            End If

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' The parameter objects are added only after the SQL text is finished, and
                    ' their names line up with the placeholders built in the loop.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSet = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function


    '     A Function to do your query
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJob
        ' Filters by equality like GetDataSet with parameters, then sorts. The WHERE clause is
        ' built first because ORDER BY has to follow it.
        Try

            Dim lstWhere As New List(Of String)()
            ' Building SQL by string concat is a risky habit. BE CAREFULL!
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + param.ParameterName)
                End If
                lstWhere.Add("[" + param.ParameterName.Trim("@") + "] = " + param.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSql += " WHERE " + Join(lstWhere.ToArray(), " AND ")
            End If

            ' BuildOrderBy runs after the parameter names are checked, so a bad '@' name is
            ' reported before a bad sort column.
            strSql += " ORDER BY " + BuildOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSetSort = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function


    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJob
        ' Like GetDataSet with parameters, except that String values use LIKE. The value "%Site%"
        ' for @InventoryNewJobSite matches any site containing "Site".
        Try

            Dim lstWhere As New List(Of String)()
            ' Building SQL by string concat is a risky habit. BE CAREFULL!
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + param.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the parameter's SqlDbType. A
                ' parameter typed as NVarChar but holding DBNull.Value still gets "=".
                If TypeOf param.Value Is String Then
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] LIKE " + param.ParameterName)
                Else
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] = " + param.ParameterName)
                End If
            Next
            ' Without parameters no WHERE clause is added, and the whole table is returned.
            If lstWhere.Count > 0 Then
                strSql += " WHERE " + Join(lstWhere.ToArray(), " AND ")
            End If

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSetLike = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function


    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJob
        ' Combines the LIKE filter of GetDataSetLike with a checked ORDER BY. This is the dataset
        ' counterpart of GetDataTableLikeSort.
        Try

            Dim lstWhere As New List(Of String)()
            ' Building SQL by string concat is a risky habit. BE CAREFULL!
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + param.ParameterName)
                End If
                ' The choice between LIKE and = is made per parameter, so one query can mix both.
                ' For example: "[InventoryNewJobSite] LIKE @InventoryNewJobSite AND
                ' [InventoryNewJobID] = @InventoryNewJobID".
                If TypeOf param.Value Is String Then
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] LIKE " + param.ParameterName)
                Else
                    lstWhere.Add("[" + param.ParameterName.Trim("@") + "] = " + param.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSql += " WHERE " + Join(lstWhere.ToArray(), " AND ")
            End If

            ' The sort text is checked and rebuilt from the allowed column list, so only bracketed
            ' column names and ASC or DESC reach the SQL.
            strSql += " ORDER BY " + BuildOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSetLikeSort = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSet(ByVal lngInventoryNewJobID As Long) As clsDsiInventoryNewJob
        ' Reads the row with the given ID into the dataset. A missing ID leaves the
        ' "iInventoryNewJob" table empty.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' The ID is passed as a parameter, so its value never becomes part of the SQL
                    ' text.
                    cmd.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSet = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    '     A Function to do your query
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryNewJobID As Long) As clsDsiInventoryNewJob
        ' Single-ID read with an ORDER BY built by BuildOrderBy. The sort text is checked while
        ' the SQL string is being built, before the connection opens.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] WHERE [InventoryNewJobID] = @InventoryNewJobID ORDER BY " + BuildOrderBy(strOrderBy)
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        GetDataSetSort = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetDataSet: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal lngInventoryNewJobID As Long) As clsDsiInventoryNewJob
        ' Runs the same query as GetDataSet with an ID and returns a dataset too. Only the error
        ' message prefix differs.
        Try
            Dim strSql As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cn As New SqlClient.SqlConnection(gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        Dim dsReturn As New clsDsiInventoryNewJob()
                        da.Fill(dsReturn, "iInventoryNewJob")
                        ' The caller gets the whole dataset, not a row. It reads the row from the
                        ' "iInventoryNewJob" table and must handle that table being empty.
                        GetRecord = dsReturn
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJob.GetRecord: Error retrieving data from table ""iInventoryNewJob"": " + ex.Message, ex)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The allowed sort columns, in the exact spelling written into ORDER BY. Adding a column here
    ''' is what makes it sortable.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns As String() = {"InventoryNewJobID", "InventoryNewJobDate", "InventoryNewJobUserName", "InventoryNewJobNo", "InventoryNewJobSite", "InventoryNewJobLocation", "InventoryNewJobStartDate", "InventoryNewJobFinishDate"}

    ''' <summary>
    ''' Checks and rebuilds a comma-separated sort text. "inventorynewjobdate desc,
    ''' [InventoryNewJobNo]" becomes "[InventoryNewJobDate] DESC, [InventoryNewJobNo]". Any term it
    ''' cannot match throws an ApplicationException, and the calling reader wraps it.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)()
        ' Each comma-separated piece is one term. An empty string, or a trailing comma as in
        ' "InventoryNewJobNo,", produces an empty term, which is rejected below. A Nothing
        ' argument fails at Split.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries lets terms have
            ' any spacing. "  InventoryNewJobNo   ASC " gives two parts.
            Dim astrParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone, or a column followed by one direction word.
            ' "InventoryNewJobNo DESC x" has three parts and is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' One outer pair of brackets is removed so "[InventoryNewJobNo]" is accepted. The
            ' length test keeps "[]" from becoming an empty name, which then fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The match ignores case, and the result is the list's own spelling. The text written
            ' to SQL therefore always comes from astrSortColumns, never from the caller.
            Dim strMatch As String = Array.Find(astrSortColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort column: " + astrParts(0))
            End If
            ' Brackets are added back around the matched name, so the column is always written as
            ' "[Name]".
            Dim strTermSql As String = "[" + strMatch + "]"
            If astrParts.Length = 2 Then
                ' Only ASC or DESC is accepted, in any case, and it is written in upper case. When
                ' no direction is given none is written, and the server sorts that column
                ' ascending.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSql += " " + astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " + astrParts(1))
                End If
            End If
            lstTerms.Add(strTermSql)
        Next
        ' Terms keep the caller's order, so the first term is the primary sort key. Repeated
        ' columns are not removed.
        Return Join(lstTerms.ToArray(), ", ")
    End Function

End Class
