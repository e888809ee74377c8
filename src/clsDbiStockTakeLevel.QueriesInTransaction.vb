Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiStockTakeLevel

#Region " Private Constants "

    ''' <summary>
    ''' Allowed shape of an ORDER BY clause: column names with optional ASC or DESC, separated by commas.
    ''' </summary>
    Private Const strOrderByPattern As String = "^\s*(\[?\w+\]?\.)*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$"

#End Region

#Region " Public Methods "

#Region " Get DataTable Methods "

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with no WHERE clauses.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, _
        stTransaction As SqlTransaction) As clsDtiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    ' A new typed table is created on every call. When nothing matches, the result
                    ' is an empty table, not Nothing.
                    GetDataTable = New clsDtiStockTakeLevel
                    ' Fill opens a closed connection and closes it again afterwards; an already
                    ' open connection is left open. If the connection has a pending transaction,
                    ' stTransaction must be that transaction; Nothing works only when none is
                    ' pending.
                    sdaSelect.Fill(GetDataTable)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            ' The original exception is kept as InnerException, and ThreadAbortException is caught
            ' above so it is never wrapped here. All the DataTable lookups in this class report
            ' under this same "GetDataTable" prefix, so InnerException carries the actual cause.
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with no WHERE clauses and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String, _
        scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDtiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' strOrderBy is pasted into the SQL text as it stands, so it is checked first against
            ' strOrderByPattern. Only names, optionally bracketed and dotted, each with an
            ' optional ASC or DESC and separated by commas, are accepted. "[InventoryID] DESC,
            ' StockTakeLevelID" passes; an empty string, a semicolon, a quote or a function call
            ' fails.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                ' This is thrown inside the Try, so the general Catch below wraps it. Callers see
                ' the "Error retrieving data" message, with this exception as InnerException. A
                ' Nothing strOrderBy makes Regex.IsMatch throw ArgumentNullException, which is
                ' wrapped the same way.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], " & _
                        "[StockTakeLevelDateStamp] FROM [iStockTakeLevel] ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTableSort = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTableSort)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function


    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTable( _
        scConnection As SqlConnection, _
        stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDtiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                ' This check runs before any SQL is built or sent. A Nothing element in aspParams
                ' fails here with NullReferenceException, and an empty name fails this test; the
                ' Catch below wraps both.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' The parameter name minus its '@' becomes the column name, so each parameter must
                ' be named after a column of iStockTakeLevel. For example, "@InventoryID" yields
                ' "[InventoryID] = @InventoryID". A name that is not a column makes the query fail
                ' at the server. A parameter whose value is DBNull.Value matches no rows, because
                ' "= NULL" is never true under SQL null rules.
                aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next    ' spParam

            ' With no parameters, no WHERE is added and every row comes back. Several parameters
            ' are joined with AND, so a row must match all of them.
            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                ' These same objects supply the values for the names placed in the text above, so
                ' the names and values cannot drift apart. SqlParameterCollection refuses a
                ' parameter that already belongs to another command's collection, so pass
                ' SqlParameter objects that no other command is holding.
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTable = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTable)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function


    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTableSort( _
        strOrderBy As String, _
        scConnection As SqlConnection, _
        stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDtiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' This is the same ORDER BY check as the unfiltered sort, and it runs before any text
            ' is built. A rejected clause means no parameter is looked at.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' The name-to-column rule is the same as in GetDataTable: "@InventoryID" becomes
                ' "[InventoryID] = @InventoryID".
                aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next    ' spParam

            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            ' ORDER BY has to follow the WHERE clause in SQL, so it is appended only after the
            ' filters are joined.
            strSelect &= " ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTableSort = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTableSort)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses, using LIKE for string values.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTableLike( _
        scConnection As SqlConnection, _
        stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDtiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' Only String values get LIKE, and the value itself is the pattern, so the caller
                ' supplies any % or _ wildcards. "AB%" matches everything starting with AB, while
                ' "AB" alone matches only AB. A literal % or _ in the value also acts as a
                ' wildcard. Numbers, dates and DBNull.Value use "=".
                If TypeOf spParam.Value Is String Then
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next    ' spParam

            ' With no parameters, every row is returned; otherwise all filters must hold.
            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTableLike = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTableLike)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses, using LIKE for string values, and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTableLikeSort( _
        strOrderBy As String, _
        scConnection As SqlConnection, _
        stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDtiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' This is the same ORDER BY check as the other sorted lookups; it runs before the
            ' parameters are read.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' String values get LIKE with the caller's own wildcards; other types compare with
                ' "=".
                If TypeOf spParam.Value Is String Then
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next    ' spParam

            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            ' ORDER BY is appended after the WHERE clause, which SQL requires.
            strSelect &= " ORDER BY " & strOrderBy


            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTableLikeSort = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTableLikeSort)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with the primary key as a WHERE clause.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="lngStockTakeLevelID">Value to match against the primary key.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, _
        stTransaction As SqlTransaction, lngStockTakeLevelID As Long) As clsDtiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' StockTakeLevelID is matched as the primary key, so the table holds at most one row.
            ' A missing ID gives an empty table, not an exception.
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID"

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                ' A Long value is sent as a bigint parameter, so the lookup compares integers with
                ' no text conversion.
                scSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTable = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTable)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with the primary key as a WHERE clause and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="lngStockTakeLevelID">Value to match against the primary key.</param>
    ''' <returns>A populated DataTable.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String _
        , scConnection As SqlConnection, stTransaction As SqlTransaction _
        , lngStockTakeLevelID As Long) As clsDtiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' This is the same ORDER BY check; the clause follows the primary key filter in the
            ' text below.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], " & _
                        "[StockTakeLevelDateStamp] FROM [iStockTakeLevel] WHERE [StockTakeLevelID] = @StockTakeLevelID ORDER BY " & _
                        strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                ' As in the unsorted primary key lookup, the result has zero or one row.
                scSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataTableSort = New clsDtiStockTakeLevel
                    sdaSelect.Fill(GetDataTableSort)
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function


#End Region

#Region " Get DataSet Methods "

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with no WHERE clauses.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <returns>A populated DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDsiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataSet = New clsDsiStockTakeLevel
                    ' Rows go into the data set's table named "iStockTakeLevel". If the typed data
                    ' set has no table of that name, Fill adds a new untyped table instead, so
                    ' this name must match the data set's schema.
                    sdaSelect.Fill(GetDataSet, "iStockTakeLevel")
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            ' The DataSet lookups share this "GetDataSet" prefix; the cause is in InnerException.
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with no WHERE clauses and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <returns>A populated DataSet.</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String, _
        scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsiStockTakeLevel

        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' This is the same ORDER BY check as GetDataTableSort; only names and ASC or DESC
            ' pass.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], " & _
                        "[StockTakeLevelDateStamp] FROM [iStockTakeLevel] ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataSetSort = New clsDsiStockTakeLevel
                    sdaSelect.Fill(GetDataSetSort, "iStockTakeLevel")
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' The parameter name minus its '@' is the column it filters, so it must match a
                ' column of iStockTakeLevel.
                aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next    ' spParam

            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                ' Each parameter becomes part of this command's collection; pass objects that no
                ' other command is holding.
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataSet = New clsDsiStockTakeLevel
                    ' The table name must match the typed data set; otherwise Fill adds an untyped
                    ' table of this name.
                    sdaSelect.Fill(GetDataSet, "iStockTakeLevel")
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses and sorted by the SQL sorting syntax passed in.
    ''' </summary>
    ''' <param name="strOrderBy">SQL sorting syntax for the ORDER BY clause.</param>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataSet.</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String, _
        scConnection As SqlConnection, stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            ' This is the same ORDER BY check, made before the WHERE clause is built.
            If Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' The parameter name minus its '@' is the column it filters, so it must match a
                ' column of iStockTakeLevel.
                aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next    ' spParam

            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            ' ORDER BY is appended after the WHERE clause, which SQL requires.
            strSelect &= " ORDER BY " & strOrderBy

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataSetSort = New clsDsiStockTakeLevel
                    sdaSelect.Fill(GetDataSetSort, "iStockTakeLevel")
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function

    ''' <summary>
    ''' Instantiates and fills based on a SELECT command with WHERE clauses, using LIKE for string values.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection for this SqlCommand.</param>
    ''' <param name="stTransaction">The SqlTransaction for this SqlCommand.</param>
    ''' <param name="aspParams">An array of zero or more SqlParameters to filter the SELECT.</param>
    ''' <returns>A populated DataSet.</returns>
    Friend Shared Function GetDataSetLike( _
        scConnection As SqlConnection, _
        stTransaction As SqlTransaction, _
        ParamArray aspParams() As SqlParameter) As clsDsiStockTakeLevel

        Dim aliWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelect As String
        Dim scSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try
            aliWhere = New List(Of String)
            strSelect = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If

                ' String values get LIKE with the caller's own wildcards; other types compare with
                ' "=".
                If TypeOf spParam.Value Is String Then
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aliWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next    ' spParam

            ' With no parameters, every row is returned; otherwise all filters must hold.
            If aliWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aliWhere.ToArray(), " AND ")
            End If

            scSelect = New SqlCommand(strSelect, scConnection, stTransaction)
            Using scSelect
                scSelect.Parameters.AddRange(aspParams)
                sdaSelect = New SqlDataAdapter(scSelect)
                Using sdaSelect
                    GetDataSetLike = New clsDsiStockTakeLevel
                    ' The table name must match the typed data set; otherwise Fill adds an untyped
                    ' table of this name.
                    sdaSelect.Fill(GetDataSetLike, "iStockTakeLevel")
                End Using    ' sdaSelect
            End Using    ' scSelect

        Catch excThread As System.Threading.ThreadAbortException
            ' Let this through as part of normal operation.
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel"": " & _
                                           exc.Message, exc)
        End Try

    End Function


#End Region


#End Region


End Class    ' clsDbiStockTakeLevel
