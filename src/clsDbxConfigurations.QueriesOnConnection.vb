' Reads rows of the xConfigurations table (ConfigurationKey, ConfigurationValue, ConfigurationPC)
' over a SqlConnection the caller supplies. Each shared method builds the SELECT text, binds
' values as SqlParameters and lets a SqlDataAdapter fill a new container, which it returns: a
' clsDtxConfigurations object or a clsDsxConfigurations set whose table is named
' "xConfigurations". Filters come from one key value or from caller parameters whose names, minus
' the '@', become column names joined with AND. The Like variants compare string values with LIKE.
' The Sort variants append an ORDER BY only after CheckedOrderBy accepts it, and every failure
' except a thread abort is rethrown as an ApplicationException holding the inner exception.
#Region "Namespaces"
Imports System.Data.SqlClient
#End Region
Partial Friend NotInheritable Class clsDbxConfigurations
#Region "Public Methods"
    Friend Shared Function GetDataTableLike(scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDtxConfigurations
        Dim dtxConfigurations As clsDtxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                ' The name serves both as the placeholder in the SQL text and, with the '@'
                ' trimmed, as the column name. A name such as "ConfigurationKey" would yield a
                ' placeholder the server cannot bind, so it is rejected first. The throw sits
                ' inside the Try, so the caller receives it wrapped in the outer
                ' ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a String value takes LIKE, so wildcards such as % or _ inside the value are
                ' pattern characters, and "Mail%" matches every key starting with Mail. An
                ' Integer, Boolean or DBNull value falls through to plain equality.
                If TypeOf spParam.Value Is String Then
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters the list stays empty and no WHERE is added, so every row is read.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The caller's own SqlParameter objects are attached, not copies. A SqlParameter
                ' can belong to only one parameter collection at a time, so the same objects
                ' cannot also be sitting in another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dtxConfigurations = New clsDtxConfigurations
                    ' If the connection is closed, Fill opens it and closes it again afterwards.
                    ' An already open connection is left open, so the caller keeps control of its
                    ' lifetime.
                    adSql.Fill(dtxConfigurations)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as itself, ahead of the general handler, so it is not
            ' turned into an ApplicationException.
            Throw
        Catch ex As Exception
            ' The message adds the table name to the inner message, and the original exception
            ' stays reachable through InnerException.
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        ' Only reached when Fill succeeded, so the returned object is never Nothing. A filter that
        ' matches nothing gives an empty container.
        Return dtxConfigurations
    End Function
    ''' <summary>
    ''' Same filter building as GetDataTableLike, followed by an ORDER BY taken from strOrderBy.
    ''' strOrderBy comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDtxConfigurations
        Dim dtxConfigurations As clsDtxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The LIKE-or-equals choice is made per parameter, so one call can mix a pattern
                ' on a text column with equality on another.
                If TypeOf spParam.Value Is String Then
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            ' The clause is checked before it is spliced into the SQL text, since ORDER BY cannot
            ' take parameters. An ArgumentException from the check is thrown inside the Try and
            ' arrives wrapped in an ApplicationException.
            strSql &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dtxConfigurations = New clsDtxConfigurations
                    adSql.Fill(dtxConfigurations)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dtxConfigurations
    End Function
    ''' <summary>
    ''' Exact match on one key, so a value like "Mail%" is compared literally here. The result holds
    ''' zero rows when the key is absent.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, strConfigurationKey As String) As clsDtxConfigurations
        Dim dtxConfigurations As clsDtxConfigurations
        Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey"
        Try
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the parameter type from the String argument, so the key is
                ' sent as a Unicode string value.
                scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using adSql As New SqlDataAdapter(scCommand)
                    dtxConfigurations = New clsDtxConfigurations
                    adSql.Fill(dtxConfigurations)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dtxConfigurations
    End Function
    ''' <summary>
    ''' Same single-key equality as GetDataTable, with the rows ordered by the checked clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, strConfigurationKey As String) As clsDtxConfigurations
        Dim dtxConfigurations As clsDtxConfigurations
        Try
            ' The SQL text is built inside the Try, unlike GetDataTable, because CheckedOrderBy
            ' can throw and its error must be wrapped like the others.
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey ORDER BY " & CheckedOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using adSql As New SqlDataAdapter(scCommand)
                    dtxConfigurations = New clsDtxConfigurations
                    adSql.Fill(dtxConfigurations)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dtxConfigurations
    End Function
    ''' <summary>
    ''' Reads the whole table unfiltered into a new set.
    ''' </summary>
    Friend Shared Function GetDataSet(scConnection As SqlConnection) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
        Try
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    ' The table name argument makes Fill put the rows into the set's table named
                    ' "xConfigurations", creating that table if the set lacks one. Callers can
                    ' then index the set by that name.
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Whole table, ordered by a clause that CheckedOrderBy has accepted.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            ' For "ConfigurationPC DESC" the text ends "FROM [xConfigurations] ORDER BY
            ' ConfigurationPC DESC".
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]" & " ORDER BY " & CheckedOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Unlike the Like variants, every parameter, strings included, is compared with "=", so "%" in
    ''' a value is matched as a literal character.
    ''' </summary>
    Friend Shared Function GetDataSet(scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' "@ConfigurationValue" becomes "[ConfigurationValue] = @ConfigurationValue". Trim
                ' removes '@' from both ends of the name.
                lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The same parameter objects supply both the names already written into the WHERE
                ' text and the values, so names and bindings always line up.
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Equality filter as in GetDataSet with parameters, then the checked ORDER BY. Sorting is
    ''' applied by the server before the set is filled.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            ' Appended after the optional WHERE so the clause order stays valid both with and
            ' without filters.
            strSql &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' The set-returning counterpart of GetDataTableLike, with the same LIKE rule for strings and
    ''' equality for other values.
    ''' </summary>
    Friend Shared Function GetDataSetLike(scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A parameter whose value is Nothing or DBNull is not a String, so it takes "=".
                If TypeOf spParam.Value Is String Then
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Combines the LIKE filter of GetDataSetLike with the checked ORDER BY, filling the set's
    ''' "xConfigurations" table.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            ' Appended last, after any WHERE, because ORDER BY must end the statement.
            strSql &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Exact-key lookup returning a set whose "xConfigurations" table holds the matching rows, or
    ''' none.
    ''' </summary>
    Friend Shared Function GetDataSet(scConnection As SqlConnection, strConfigurationKey As String) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey"
        Try
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Single-key lookup with ordering. The key is bound as a parameter, and only the sort text is
    ''' concatenated after validation.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, strConfigurationKey As String) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            ' Built inside the Try so a rejected sort clause is wrapped like a database error.
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey" & " ORDER BY " & CheckedOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Runs the same query as GetDataSet with a key. It does not check the row count, so callers
    ''' read the first row only after confirming the table is not empty.
    ''' </summary>
    Friend Shared Function GetRecord(scConnection As SqlConnection, strConfigurationKey As String) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey"
        Try
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The label names GetRecord, which separates these failures from the GetDataSet ones
            ' in logs.
            Throw New ApplicationException("clsDbxConfigurations.GetRecord: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
    ''' <summary>
    ''' Multi-column equality lookup that returns a set. Every supplied parameter must match for a
    ''' row to be returned.
    ''' </summary>
    Friend Shared Function GetRecord(scConnection As SqlConnection, ParamArray aspParams As SqlParameter()) As clsDsxConfigurations
        Dim dsxConfigurations As clsDsxConfigurations
        Try
            Dim lstFilters As New List(Of String)
            Dim strSql As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each name must be a real column of xConfigurations, or the server rejects the
                ' statement and the error is wrapped below.
                lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using adSql As New SqlDataAdapter(scCommand)
                    dsxConfigurations = New clsDsxConfigurations
                    adSql.Fill(dsxConfigurations, "xConfigurations")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetRecord: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dsxConfigurations
    End Function
#End Region
#Region "Private Methods"
    ' Accepts only the table's columns, each optionally followed by ASC or DESC.
    Private Shared Function CheckedOrderBy(strOrderBy As String) As String
        ' Null or empty input is returned unchanged without any checks.
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        ' Only these three columns of xConfigurations may be named in the sort clause.
        Dim astrColumns As String() = {"ConfigurationKey", "ConfigurationValue", "ConfigurationPC"}
        ' Each comma-separated item is checked on its own. For "[ConfigurationKey] DESC,
        ' ConfigurationPC" the items are "[ConfigurationKey] DESC" and " ConfigurationPC", and
        ' both pass.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with empty entries removed means extra whitespace
            ' between words is allowed. "ConfigurationValue   ASC" still gives two words.
            Dim astrWords As String() = strItem.Trim.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A blank item, as in "ConfigurationKey,,ConfigurationPC", gives zero words.
            ' "ConfigurationKey DESC X" gives three. Both are rejected.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' Brackets are removed only for this comparison, so "[ConfigurationPC]" matches the
            ' list while the text sent to the server keeps its brackets.
            Dim strColumn As String = astrWords(0).TrimStart("["c).TrimEnd("]"c)
            ' The comparison ignores case, so "configurationkey" is accepted.
            If Not astrColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' The optional second word must be ASC or DESC in any letter case. "ConfigurationKey
            ' down" is rejected.
            If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The original text is returned, not a rebuilt one, so accepted input reaches the SQL
        ' exactly as the caller wrote it, including its spacing, brackets and case.
        Return strOrderBy
    End Function
#End Region
End Class
