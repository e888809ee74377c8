' Reads rows of the [xMobileMenu] table into new typed DataTable or DataSet containers. Every
' method selects the same eleven columns and differs only in what it appends: a primary-key
' filter, a WHERE clause built from caller-supplied SqlParameter names, or an ORDER BY that
' CheckOrderBy has accepted. Each call then opens its own connection from
' ApplicationVariables.gConnectionString, fills a fresh container and closes the connection, so
' calls share no state beyond that connection string. Failures come back as an
' ApplicationException that wraps the original error, except for thread aborts, which are rethrown
' unchanged.
Imports System
Imports System.Text.RegularExpressions
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxMobileMenu

    '--- Data Retrieval -------------------------------------------------------------
    ' These routines provide a variety of options for reading data from a [xMobileMenu] table.

    ' Returns a filled DataTable of the records in the [xMobileMenu] table, by primary key, sorted.
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal guidMobileMenuID As System.Guid) As clsDbxMobileMenu.clsDtxMobileMenu

        ' Any failure inside this block ends in the catch pair below, whether it comes from
        ' CheckOrderBy, opening the connection or Fill. Callers therefore get either a filled
        ' table or an exception, never a partial result.
        Try
            ' The key goes in as a parameter, while the sort text is spliced straight into the
            ' SQL, so only the sort text passes through CheckOrderBy. For example, strOrderBy
            ' "[PrivilegeID] DESC" produces "... WHERE [MobileMenuID] = @MobileMenuID ORDER BY
            ' [PrivilegeID] DESC".
            Dim strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu] " & _
                "WHERE [MobileMenuID] = @MobileMenuID " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            ' Every call opens its own connection. The Using block disposes it even when Fill
            ' throws, so the explicit Close below runs only on the success path.
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    ' AddWithValue infers the SQL type from the Guid argument, so the key is sent
                    ' as a uniqueidentifier rather than as text.
                    cmSelect.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using daData As New SqlDataAdapter(cmSelect)
                        ' Assigning to the function name sets the return value. Fill then loads
                        ' rows straight into this typed DataTable, and a key with no match leaves
                        ' the table empty rather than returning Nothing.
                        GetDataTableSort = New clsDtxMobileMenu
                        ' The connection is already open, so Fill uses it as it is and leaves it
                        ' open for the Close that follows.
                        daData.Fill(GetDataTableSort)
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so they are not wrapped into an
            ' ApplicationException like the other errors below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException and its message is appended, so the
            ' server's error text reaches the caller.
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataTable: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of all records in the [xMobileMenu] table.
    Friend Shared Function GetDataSet() As clsDsxMobileMenu

        ' With no WHERE clause this reads every row of the table into memory, so the cost grows
        ' with the table's size.
        Try
            ' Nothing in this query varies, hence Const. With no ORDER BY, the row order is
            ' whatever the server returns.
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSet = New clsDsxMobileMenu
                        ' Rows land in the DataSet table named "xMobileMenu", and callers must
                        ' read the result by that name.
                        daData.Fill(GetDataSet, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of all records in the [xMobileMenu] table, sorted.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxMobileMenu

        Try
            ' This is Dim rather than Const because the ORDER BY text is known only at run time,
            ' after CheckOrderBy has accepted it.
            Dim strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSetSort = New clsDsxMobileMenu
                        ' The sort is applied by the server, so the rows already sit in order in
                        ' the "xMobileMenu" table. The DataSet itself does not sort them.
                        daData.Fill(GetDataSetSort, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table matching the given parameters.
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Try
            ' Holds one condition per parameter. The conditions are later joined with AND, so a
            ' row must satisfy every one of them to be returned.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                ' A name without '@' would not match its placeholder in the generated SQL, so it
                ' is rejected before any connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The column name is the parameter name with '@' trimmed from both ends, so
                ' "@PrivilegeID" gives "[PrivilegeID] = @PrivilegeID". Each parameter name must
                ' therefore spell a real column of the table.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters the WHERE clause is left off and all rows are returned. Two
            ' parameters, @A and @B, give " WHERE [A] = @A AND [B] = @B".
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    ' The caller's SqlParameter objects are attached to this command, so their
                    ' values and types are what the server compares. A SqlParameter can belong to
                    ' only one parameter collection, so each call needs its own parameter objects.
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSet = New clsDsxMobileMenu
                        daData.Fill(GetDataSet, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table matching the given parameters, sorted.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxMobileMenu

        Try
            ' Builds the same AND-joined equality filter as the parameter overload of GetDataSet,
            ' then adds a sort.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same mapping as before: the parameter name stripped of '@' becomes the bracketed
                ' column name, and the parameter itself supplies the value.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' ORDER BY has to follow WHERE, so it is appended only after the criteria.
            ' CheckOrderBy throws before the connection opens if the sort text contains characters
            ' such as quotes, semicolons or parentheses.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    ' The parameter objects are added only after the SQL text is final. Their
                    ' names must match the placeholders written into the criteria above.
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSetSort = New clsDsxMobileMenu
                        daData.Fill(GetDataSetSort, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table with like criteria.
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Try
            ' Same shape as the equality overloads, except that the comparison operator is chosen
            ' for each parameter according to the runtime type of its value.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values are compared with LIKE, so the caller's text can carry SQL
                ' wildcards. For example, parameter "@X" with value "A%" gives "[X] LIKE @X" and
                ' matches every value that starts with A.
                If TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Mixed criteria join the same way: a string parameter @A and a Guid parameter @B give
            ' " WHERE [A] LIKE @A AND [B] = @B".
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSetLike = New clsDsxMobileMenu
                        daData.Fill(GetDataSetLike, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table with like criteria, sorted.
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxMobileMenu

        Try
            ' Combines the LIKE-or-equals criteria of GetDataSetLike with an ORDER BY checked by
            ' CheckOrderBy.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator is chosen for each parameter, so a single call can mix pattern
                ' matches on text columns with exact matches on others.
                If TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' The sort is appended after any WHERE clause. When no parameters are given, the
            ' result is the whole table in sorted order.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSetLikeSort = New clsDsxMobileMenu
                        daData.Fill(GetDataSetLikeSort, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table, by primary key.
    Friend Shared Function GetDataSet(ByVal guidMobileMenuID As Guid) As clsDsxMobileMenu

        Try
            ' Same key lookup as GetDataTableSort but without a sort, and the rows are returned
            ' inside the DataSet under the "xMobileMenu" table.
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu] " & _
                "WHERE [MobileMenuID] = @MobileMenuID"
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    ' The key is passed as a typed uniqueidentifier parameter, so it never needs
                    ' string formatting or validation here.
                    cmSelect.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSet = New clsDsxMobileMenu
                        daData.Fill(GetDataSet, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet of the records in the [xMobileMenu] table, by primary key, sorted.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal guidMobileMenuID As Guid) As clsDsxMobileMenu

        Try
            ' Same key filter as the overload above, plus an ORDER BY that is validated and
            ' spliced in at run time. For that reason the string is Dim rather than Const.
            Dim strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu] " & _
                "WHERE [MobileMenuID] = @MobileMenuID " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    cmSelect.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetDataSetSort = New clsDsxMobileMenu
                        daData.Fill(GetDataSetSort, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetDataSet: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet record for the given primary key.
    Friend Shared Function GetRecord(ByVal guidMobileMenuID As Guid) As clsDsxMobileMenu

        Try
            ' Query and result match GetDataSet(Guid). Callers take the record from the
            ' "xMobileMenu" table and should check its row count, since a key with no match yields
            ' zero rows.
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu] " & _
                "WHERE [MobileMenuID] = @MobileMenuID"
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSelect, cnTrans)
                    cmSelect.Parameters.AddWithValue("@MobileMenuID", guidMobileMenuID)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetRecord = New clsDsxMobileMenu
                        ' The container is created even when nothing matches, so the result is
                        ' never Nothing on success.
                        daData.Fill(GetRecord, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetRecord: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet record for the given criteria, by the given parameters.
    ' Note: When specifying criteria, must use actual field names, not parameter names.
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Try
            ' Equality only, as in the parameter overload of GetDataSet. The note above means that
            ' the parameter name after '@' must be the column's own name.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, "@MobileMenuID" becomes "[MobileMenuID] = @MobileMenuID". Any
                ' number of such conditions may match more than one row, and all of them are
                ' returned.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    ' The caller's parameters are attached as they are, so their values reach the
                    ' server without being formatted into the SQL text.
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetRecord = New clsDsxMobileMenu
                        daData.Fill(GetRecord, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetRecord: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Returns a filled DataSet record for the given criteria, by the given parameters.
    ' Note: When specifying criteria, must use actual field names, not parameter names.
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxMobileMenu

        Try
            ' Mirrors GetDataSetLike but under the record-oriented name, and the caller reads the
            ' matching rows from the "xMobileMenu" table.
            Dim lstCriteria As New List(Of String)
            Const strSelect As String = _
                "SELECT [MobileMenuID], [PrivilegeID], [MobileMenuViewJob], [MobileMenuNewJob], " & _
                    "[MobileMenuReceive], [MobileMenuRemove], [MobileMenuCheckIn], [MobileMenuCheckOut], " & _
                    "[MobileMenuMove], [MobileMenuStocktake], [MobileMenuAdmin] " & _
                "FROM [xMobileMenu]"
            Dim strSql As String = strSelect
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                        ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE, so a value without wildcards must match the whole column
                ' value, while "%" inside the value widens the match.
                If TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including Guids and Booleans, are compared exactly.
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstCriteria.Count > 0 Then strSql &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using cnTrans As New SqlConnection(ApplicationVariables.gConnectionString)
                cnTrans.Open()
                Using cmSelect As New SqlCommand(strSql, cnTrans)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daData As New SqlDataAdapter(cmSelect)
                        GetRecordLike = New clsDsxMobileMenu
                        daData.Fill(GetRecordLike, "xMobileMenu")
                    End Using
                End Using
                cnTrans.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                ("clsDbxMobileMenu.GetRecord: Error retrieving data from table ""xMobileMenu"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ' Allows only column names, brackets, commas, periods and ASC/DESC in a sort expression.
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing skips the check and is returned as it is. The pattern allows only letters,
        ' digits, underscores, whitespace, square brackets, commas and periods, so "[PrivilegeID]
        ' DESC, MobileMenuID" passes but any text containing a quote fails. It checks characters
        ' rather than column names, so an unknown column passes here and fails at the server.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The text is returned unchanged. Callers splice it directly after "ORDER BY ".
        Return strOrderBy
    End Function

End Class
