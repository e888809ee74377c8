' Reads rows of the iTimeSheetAction table (the columns TimeSheetActionID, TimeSheetActionCode and
' TimeSheetActionDescription) into typed containers: a single clsDriTimeSheetAction row, a
' clsDtiTimeSheetAction table, or a clsDsiTimeSheetAction data set. Every method builds one SELECT
' statement. Some add a WHERE clause made from the caller's SqlParameter names or from a Guid key,
' and some add an ORDER BY clause that is checked against a regular expression before it is joined
' into the SQL text. Each method opens its own connection from
' ApplicationVariables.gConnectionString and fills the result through a SqlDataAdapter. Apart from
' that connection string the methods share no state, so they can be called in any order.
Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDbiTimeSheetAction

#Region "Get Data Methods"

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDriTimeSheetAction

        ' Stays Nothing when the query returns no rows, and that Nothing is what the caller
        ' receives.
        Dim drow As clsDriTimeSheetAction = Nothing

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                ' The regex on the next line also requires the leading '@'; this earlier test only
                ' produces a more specific message for that case.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' \w+ admits only letters, digits and underscores, so the name can be placed
                ' inside square brackets as a column name in the SQL text. A name such as "@Action
                ' Code", with a space, is rejected here.
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                ' Trim removes '@' from both ends, but the regex allows only the single leading
                ' one, so exactly that character is stripped. If the remaining name is not a
                ' column of iTimeSheetAction, SQL Server rejects the statement when Fill runs, and
                ' the catch below wraps that error.
                alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' Without this check, an empty parameter list would leave a bare " WHERE " and produce
            ' invalid SQL.
            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Fill leaves an already open connection open, so the connection is opened here
                ' and closed explicitly below rather than by the adapter.
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        Using dt As New clsDtiTimeSheetAction
                            ' The parameters were attached to cmd by AddRange, so their values are
                            ' bound to the placeholders written into strSQL above.
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                ' The cast succeeds only if clsDtiTimeSheetAction creates rows of
                                ' type clsDriTimeSheetAction. If it does not, the
                                ' InvalidCastException is wrapped by the catch below.
                                drow = CType(dt.Rows(0), clsDriTimeSheetAction)
                            End If
                        End Using 'dt

                    End Using 'da

                End Using 'cmd

                ' Disposing the connection at End Using would also close it; this call only makes
                ' the close explicit.
                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so that it is not wrapped into an
            ' ApplicationException. The runtime raises it again at the end of any catch block in
            ' any case.
            Throw
        Catch ex As Exception
            ' Everything else is wrapped with the table name, and the original exception is kept
            ' as InnerException. This includes failures to connect, unknown column names, a failed
            ' cast, and the validation exceptions thrown inside this Try, whose messages therefore
            ' appear after this prefix.
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        ' Nothing when no row matched, otherwise the first matching row.
        Return (drow)

    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDriTimeSheetAction

        Dim drow As clsDriTimeSheetAction = Nothing

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                ' The test looks at the runtime type of Value, not at SqlDbType, so a parameter
                ' declared as NVarChar whose Value is still Nothing falls through to the equality
                ' branch.
                If TypeOf sp.Value Is String Then
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' A DBNull value produces "= @Name". Under standard SQL comparison rules that
                    ' test does not match rows whose column is NULL.
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        Using dt As New clsDtiTimeSheetAction
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                ' Only the first matching row is returned, even when a LIKE
                                ' pattern matches many rows.
                                drow = CType(dt.Rows(0), clsDriTimeSheetAction)
                            End If
                        End Using 'dt

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (drow)

    End Function

    ''' <summary>
    ''' Looks up rows by key. AddWithValue infers the parameter type from the Guid, which maps to
    ''' uniqueidentifier. The result is the first matching row, or Nothing when the key is absent.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidTimeSheetActionID As System.Guid) _
      As clsDriTimeSheetAction

        Dim drow As clsDriTimeSheetAction = Nothing

        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        Using dt As New clsDtiTimeSheetAction
                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                ' If more than one row carried the same TimeSheetActionID, only
                                ' the first would be kept.
                                drow = CType(dt.Rows(0), clsDriTimeSheetAction)
                            End If
                        End Using 'dt

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (drow)

    End Function

    ''' <summary>
    ''' Loads the whole table with no ORDER BY, so row order is whatever the server returns. When
    ''' the table has no rows, the result is an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiTimeSheetAction

        ' Assigned only inside the Using block. Any failure leaves the method by the Throw in the
        ' catch, so the Return below never sees an unassigned value.
        Dim dt As clsDtiTimeSheetAction

        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' ORDER BY cannot take a SQL parameter for a column name, so strOrderBy is added as text, and
    ''' the regex check must pass before it is used.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            ' The pattern accepts a comma-separated list of single-word column names, each with
            ' optional square brackets and an optional ASC or DESC in any letter case. For
            ' example, "[TimeSheetActionCode] desc, TimeSheetActionID" passes. "dbo.Code" fails
            ' because '.' is not \w, and an empty string fails because \w+ needs at least one
            ' character. A Nothing argument makes IsMatch throw ArgumentNullException, which the
            ' catch wraps.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction] ORDER BY " + strOrderBy

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        ' The regex does not check that the named columns exist. An unknown column
                        ' fails here, inside Fill, and the catch wraps it.
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' Returns every row that matches all the equality tests built from the parameter names, using
    ''' the same name rules as GetDataRow. With no parameters, the whole table is loaded.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                ' Every parameter uses =, whatever its value type; only the Like variants switch
                ' to LIKE for strings.
                alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        ' When nothing matches, dt is returned empty rather than Nothing.
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort. The ORDER BY clause is appended after
    ''' the WHERE clause, as SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            ' The sort expression is checked only after the parameter loop, so a bad parameter
            ' name is reported before a bad sort expression.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The regex above must run before this concatenation; removing it would let any text
            ' reach the statement.
            strSQL &= " ORDER BY " + strOrderBy

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' The table-returning form of GetDataRowLike: String values use LIKE and all other values use
    ''' =, joined with AND. Every matching row is kept, not just the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    ' A string value without % or _ matches the same rows as =, apart from LIKE's
                    ' own special characters such as [ and _.
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' A LIKE or equality filter, as in GetDataTableLike, followed by the same ORDER BY validation
    ''' used by GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If Not Text.RegularExpressions.Regex.IsMatch(sp.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    alstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            ' The same order of checks as in the equality version: parameter names first, then the
            ' sort expression.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " + strOrderBy

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function


    ''' <summary>
    ''' Returns all rows whose TimeSheetActionID equals the given Guid, as a table. The table is
    ''' empty when there are none.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidTimeSheetActionID As System.Guid) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' The sort is checked before the SQL text is built. It only affects the result when several
    ''' rows share the given TimeSheetActionID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidTimeSheetActionID As System.Guid) _
      As clsDtiTimeSheetAction

        Dim dt As clsDtiTimeSheetAction

        Try

            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID ORDER BY " + strOrderBy

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Add the parameters.
                    cmd.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        dt = New clsDtiTimeSheetAction
                        da.Fill(dt)

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' Loads the whole table into a new clsDsiTimeSheetAction rather than into a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiTimeSheetAction

        Dim ds As clsDsiTimeSheetAction

        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription]" _
                                   & " FROM [iTimeSheetAction]"

            ' Open connection.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                ' Create Command.
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)

                    ' Create DataAdapter.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill dataset.
                        ds = New clsDsiTimeSheetAction
                        ' The source table name tells Fill to load the rows into the data set's
                        ' table named "iTimeSheetAction". Fill creates that table if the data set
                        ' does not already contain one with that name.
                        da.Fill(ds, "iTimeSheetAction")

                    End Using 'da

                End Using 'cmd

                cn.Close()
            End Using 'cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)
        End Try

        ' Returned only after a successful Fill; any failure leaves the method by the wrapped
        ' exception above.
        Return (ds)

    End Function

#End Region

End Class
