' Reads the xPrivileges table into typed row, table and dataset objects, and every query selects
' the same four columns. Filtered overloads turn each SqlParameter's name, minus its '@', into a
' WHERE condition, joining them with AND. Each name is first checked against the shared column
' list, and the same parameter objects are then attached to the command, so values never become
' part of the SQL text. Sort overloads append an ORDER BY string only after CheckPrivilegesOrderBy
' has accepted it. Each query opens its own connection from ApplicationVariables.gConnectionString
' and fills a new typed object through a SqlDataAdapter. Any failure is rethrown as an
' ApplicationException with the original as InnerException, except a ThreadAbortException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxPrivileges

    ''' <summary>
    ''' The only names allowed into generated SQL text. Both WHERE column names and ORDER BY column
    ''' names are checked against this list, so a column added to the SELECT strings must also be
    ''' added here before it can be filtered or sorted on.
    ''' </summary>
    Private Shared ReadOnly astrPrivilegesColumns() As String = {"PrivilegeID", "PrivilegeLevel", "PrivilegeDescription", "PrivilegeIsActive"}

    ''' <summary>
    ''' Matches ordinally and ignores case, so "privilegeid" is accepted for "PrivilegeID". The SQL
    ''' text then keeps the caller's spelling, which works when the database collation is
    ''' case-insensitive for identifiers.
    ''' </summary>
    Private Shared Function IsPrivilegesColumn(ByVal strName As String) As Boolean
        Return Array.Exists(astrPrivilegesColumns, Function(strColumn) String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Returns the caller's string unchanged once every comma-separated part passes. Nothing is
    ''' rewritten or normalized, so what reaches ORDER BY is exactly what was passed in.
    ''' </summary>
    Private Shared Function CheckPrivilegesOrderBy(ByVal strOrderBy As String) As String
        ' A Nothing argument becomes "", which splits into one empty part. That part has zero
        ' words and is rejected below, so a sort string is always required. A trailing comma, as
        ' in "PrivilegeID,", also yields an empty part and fails.
        For Each strPart As String In If(strOrderBy, "").Split(","c)
            ' Spaces and tabs separate a column from its direction, and runs of them collapse
            ' because empty entries are removed. For example, " PrivilegeLevel   DESC" gives the
            ' two words "PrivilegeLevel" and "DESC".
            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Each part must be one or two words. The first word, with its square brackets
            ' stripped, must be a listed column, and an optional second word must be ASC or DESC
            ' in any case. "[PrivilegeLevel] desc, PrivilegeID" passes. "PrivilegeLevel DESC, 1"
            ' fails on the column check, and "PrivilegeID COLLATE x" fails because it has three
            ' words.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 OrElse Not IsPrivilegesColumn(astrWords(0).Trim(New Char() {"["c, "]"c})) OrElse (astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then
                ' This is thrown before any connection is opened. Callers reach it through the
                ' sort methods, where it is caught and wrapped again with the method's message
                ' prefix.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        Return strOrderBy
    End Function

#Region " GetDataRow(...) "

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxPrivileges
        Dim drxResult As clsDrxPrivileges = Nothing

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' These checks run inside the Try, so a bad name comes back as an ApplicationException
            ' wrapping this message rather than as this message directly.
            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                ' Trim removes '@' from both ends, so "@@PrivilegeID@" also passes as PrivilegeID,
                ' and its placeholder text keeps the extra characters.
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                ' Only a listed column name is pasted into the SQL text, inside brackets. The
                ' value stays in the parameter, so a parameter named "@PrivilegeID" yields the
                ' condition "[PrivilegeID] = @PrivilegeID".
                alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
            Next

            ' Conditions are joined with AND. Two parameters give "WHERE [PrivilegeLevel] =
            ' @PrivilegeLevel AND [PrivilegeIsActive] = @PrivilegeIsActive".
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' Each call opens and disposes its own connection. The Using block closes it even when
            ' Fill throws, so no connection outlives the call.
            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    ' The caller's parameter objects are added themselves, not copies.
                    ' SqlParameterCollection rejects a parameter that already belongs to another
                    ' collection, so each call should be given its own parameter objects.
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        Using dtxPrivileges As New clsDtxPrivileges
                            ' The typed table defines the columns the adapter fills. The result
                            ' row is taken from this table, which is scoped to this block.
                            sqldaSqlDataAdapter.Fill(dtxPrivileges)
                            If dtxPrivileges.Rows.Count > 0 Then
                                ' Only the first row is kept. When several rows match, which one
                                ' is first depends on the order the server returns, because this
                                ' query has no ORDER BY.
                                drxResult = dtxPrivileges.Rows(0)
                            End If
                        End Using  '/* dtxPrivileges */
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not turned into an ApplicationException by the
            ' general handler below.
            Throw
        Catch exException As Exception
            ' Validation errors, connection failures and SQL errors all arrive here, and the
            ' original exception is kept as InnerException.
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return drxResult
    End Function  '/* GetDataRow(SqlParameter...) */

    ''' <summary>
    ''' Works like the equality GetDataRow, except that a parameter whose Value is a String is
    ''' compared with LIKE. The caller therefore supplies any wildcards: a PrivilegeDescription
    ''' value of "Admin%" matches descriptions starting with "Admin", while "Admin" alone matches
    ''' only that text.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxPrivileges
        Dim drxResult As clsDrxPrivileges = Nothing

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A Long, a Boolean, DBNull or Nothing all take the equality branch.
                If TypeOf (parParam.Value) Is String Then
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & parParam.ParameterName)
                Else
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' From here on the steps match GetDataRow: one connection per call, the caller's
            ' parameters attached, and only the first filled row returned.
            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        Using dtxPrivileges As New clsDtxPrivileges
                            sqldaSqlDataAdapter.Fill(dtxPrivileges)
                            If dtxPrivileges.Rows.Count > 0 Then
                                drxResult = dtxPrivileges.Rows(0)
                            End If
                        End Using  '/* dtxPrivileges */
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return drxResult
    End Function  '/* GetDataRowLike(SqlParameter...) */

    ''' <summary>
    ''' Looks up a single row by its PrivilegeID and returns Nothing when no row has that value. The
    ''' SQL text is fixed, so no name checks are needed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngPrivilegeID As Long) As clsDrxPrivileges
        Dim drxResult As clsDrxPrivileges = Nothing

        Try
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    ' A Long value makes AddWithValue infer SqlDbType.BigInt for the placeholder.
                    sqlcmdSqlCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        Using dtxPrivileges As New clsDtxPrivileges
                            sqldaSqlDataAdapter.Fill(dtxPrivileges)
                            If dtxPrivileges.Rows.Count > 0 Then
                                drxResult = dtxPrivileges.Rows(0)
                            End If
                        End Using  '/* dtxPrivileges */
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return drxResult
    End Function  '/* GetDataRow(long) */


#End Region

#Region " GetDataTable(...) "

    ''' <summary>
    ''' Returns every row of xPrivileges in a new typed table. Because the query has no ORDER BY,
    ''' row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        ' The table is created here and handed to the caller, who owns it. It is
                        ' created outside any Using, so it is not disposed on return.
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTable() */

    ''' <summary>
    ''' Returns all rows ordered by a caller-supplied sort string such as "PrivilegeLevel DESC,
    ''' PrivilegeID". The string is checked while the SQL text is built, before a connection is
    ''' opened, so an invalid sort fails without contacting the database.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] ORDER BY " & CheckPrivilegesOrderBy(strOrderBy)

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTableSort(String) */

    ''' <summary>
    ''' Returns every row where each named column equals its parameter's value. The name checks and
    ''' the WHERE building are the same as in GetDataRow, but all matching rows are kept. An empty
    ''' parameter list returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                ' Parameters are not checked for duplicates. Two parameters with the same name add
                ' the same condition twice, and both are added to the command.
                alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTable(SqlParameter...) */

    ''' <summary>
    ''' Combines equality filtering with a checked sort. The WHERE clause is built first and ORDER
    ''' BY is appended after it, which is the only order SQL accepts.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The sort string is validated only after the parameter loop. A bad parameter name is
            ' therefore reported before a bad sort string.
            strSelect &= " ORDER BY " & CheckPrivilegesOrderBy(strOrderBy)

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTableSort(String, SqlParameter...) */

    ''' <summary>
    ''' Returns all rows matching the parameters, using LIKE for String values and equality for any
    ''' other value, as in GetDataRowLike. Wildcards come only from the caller's values.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                ' For example, @PrivilegeDescription set to "%read%" gives "[PrivilegeDescription]
                ' LIKE @PrivilegeDescription", and @PrivilegeIsActive set to True gives an
                ' equality condition.
                If TypeOf (parParam.Value) Is String Then
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & parParam.ParameterName)
                Else
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTableLike(SqlParameter...) */

    ''' <summary>
    ''' Does the same LIKE-or-equality filtering as GetDataTableLike, then appends an ORDER BY that
    ''' has passed CheckPrivilegesOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            For Each parParam As SqlParameter In aspParams
                If Not parParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parParam.ParameterName)
                End If
                If Not IsPrivilegesColumn(parParam.ParameterName.Trim(New Char() {"@"c})) Then
                    Throw New ApplicationException("Unknown column in parameter name. Parameter: " & parParam.ParameterName)
                End If
                If TypeOf (parParam.Value) Is String Then
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & parParam.ParameterName)
                Else
                    alstrWhere.Add("[" & parParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & parParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' ORDER BY follows the WHERE clause. When there are no parameters it follows the FROM
            ' clause directly.
            strSelect &= " ORDER BY " & CheckPrivilegesOrderBy(strOrderBy)

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddRange(aspParams)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTableLikeSort(String, SqlParameter...) */

    ''' <summary>
    ''' Returns the rows whose PrivilegeID equals the given value as a table rather than a single
    ''' row. The table is empty when nothing matches.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngPrivilegeID As Long) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    ' The name must match the @PrivilegeID placeholder in the fixed SQL text, or
                    ' execution fails and the error is wrapped below.
                    sqlcmdSqlCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTable(long) */

    ''' <summary>
    ''' Filters on PrivilegeID like GetDataTable(Long) and adds a sort that has passed
    ''' CheckPrivilegesOrderBy. The sort string comes first in the argument list, as in the other
    ''' sort overloads.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPrivilegeID As Long) As clsDtxPrivileges
        Dim dtxResult As clsDtxPrivileges

        Try
            ' The order string is checked while this expression is evaluated, so an invalid sort
            ' throws before the connection is created.
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID" & " ORDER BY " & CheckPrivilegesOrderBy(strOrderBy)

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    sqlcmdSqlCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dtxResult = New clsDtxPrivileges
                        sqldaSqlDataAdapter.Fill(dtxResult)
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        Return dtxResult
    End Function  '/* GetDataTableSort(String, long) */

#End Region

#Region " GetDataSet() "

    ''' <summary>
    ''' Returns all rows inside a new typed dataset instead of a bare table, for callers that need a
    ''' DataSet.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsxPrivileges
        Dim dsxResult As clsDsxPrivileges

        Try
            Dim strSelect As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            Using sqlcnSqlConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnSqlConnection.Open()
                Using sqlcmdSqlCommand As New SqlClient.SqlCommand(strSelect, sqlcnSqlConnection)
                    Using sqldaSqlDataAdapter As New SqlClient.SqlDataAdapter(sqlcmdSqlCommand)
                        dsxResult = New clsDsxPrivileges
                        ' The rows go into the dataset table named "xPrivileges". The adapter
                        ' fills that table if the typed dataset defines it and creates it
                        ' otherwise, so code reading the result should look it up by that name.
                        sqldaSqlDataAdapter.Fill(dsxResult, "xPrivileges")
                    End Using  '/* sqldaSqlDataAdapter */
                End Using  '/* sqlcmdSqlCommand */

                sqlcnSqlConnection.Close()
            End Using  '/* sqlcnSqlConnection */

        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exException.Message, exException)
        End Try

        ' The dataset is created inside the Try and returned undisposed. Ownership passes to the
        ' caller.
        Return dsxResult
    End Function  '/* GetDataSet() */

#End Region

End Class  '/* clsDbxPrivileges */
