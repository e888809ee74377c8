' Builds and runs SELECT queries against the [iTaskPriority] table over a caller-supplied
' SqlConnection, returning a typed row, table or data set. Every query reads the same three
' columns. Filtered variants turn each SqlParameter's name (minus its "@") into a WHERE term.
' GetColumnName checks that name against a fixed column list, and GetOrderByClause rebuilds any
' sort text from validated column names and ASC or DESC only. All failures except thread aborts
' come back as an ApplicationException whose inner exception is the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTaskPriority

#Region " Methods "

  ''' <summary>
  ''' Returns the first matching row, or Nothing when no row matches. Each parameter filters one
  ''' column: string values are compared with LIKE, so wildcards in the value take effect, and any
  ''' other value uses "=". With no ORDER BY, the server decides which row comes first when several
  ''' match.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriTaskPriority
    'Return reference.
    Dim driData As clsDriTaskPriority = Nothing
    ' The parameter checks below throw inside this Try, so they also end up wrapped by the generic
    ' Catch at the end.
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      ' The terms are joined with AND, so a row must satisfy every parameter. For example,
      ' @TaskPriorityDescription = "Hi%" plus @TaskPriorityOrder = 2 gives "WHERE
      ' [TaskPriorityDescription] LIKE @TaskPriorityDescription AND [TaskPriorityOrder] =
      ' @TaskPriorityOrder".
      For Each spParam As SqlParameter In aspParams
        ' The "@" prefix is required because the text after it is used as the column name and the
        ' full name is used as the SQL placeholder.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          ' The column text comes from GetColumnName, never straight from the caller, so only the
          ' three known columns can appear in the SQL. The value itself travels only as a
          ' parameter.
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] LIKE " & spParam.ParameterName)
        Else
          ' Non-string values, including Nothing or DBNull, use "=". In SQL, "=" against NULL
          ' matches no rows.
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      ' With an empty parameter array, no WHERE clause is added and every row is read.
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      ' The caller's parameter objects are attached to this command. A SqlParameter can belong to
      ' only one parameter collection at a time, so each call needs its own parameter instances.
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again afterwards.
        ' An already-open connection is left open.
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          Using dtiData As New clsDtiTaskPriority
            ' The DirectCast below relies on the typed table producing clsDriTaskPriority rows.
            ' Any cast failure is wrapped by the Catch like any other error.
            sdaAdapter.Fill(dtiData)
            If (dtiData.Rows.Count > 0) Then driData = DirectCast(dtiData.Rows(0), clsDriTaskPriority)
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      ' A thread abort is rethrown unchanged so it is not turned into an ApplicationException.
      Throw
    Catch ex As Exception
      ' The original exception is kept as InnerException, and its message is appended after the
      ' table name.
      Throw New ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    ' Only reached when no exception was thrown, so the result is either the first row or Nothing.
    Return driData
  End Function

  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidiTaskPriorityID As System.Guid) As clsDriTaskPriority
    'Return reference.
    Dim driData As clsDriTaskPriority = Nothing
    Try
      ' The ID is passed as a parameter, not concatenated, so the SQL text never changes between
      ' calls.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          Using dtiData As New clsDtiTaskPriority
            sdaAdapter.Fill(dtiData)
            ' At most one row is expected for a key lookup, but only Rows(0) is read in any case.
            If (dtiData.Rows.Count > 0) Then driData = DirectCast(dtiData.Rows(0), clsDriTaskPriority)
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return driData
  End Function

  ''' <summary>
  ''' Reads every row of the table, unfiltered and unsorted, into a new typed table.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    ' dtiData is assigned only inside the Using blocks. If anything fails first, the Catch throws,
    ' so the Return never sees an unassigned value.
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      Using scCommand As New SqlCommand(strCommand, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          ' An empty table comes back with zero rows, not Nothing.
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Same as the unfiltered GetDataTable, but sorted. strOrderBy is rewritten by GetOrderByClause
  ''' before it reaches the SQL text. An invalid or Nothing sort string raises an exception inside
  ''' the Try, which is wrapped like a query error.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' The name after "@" is matched case-insensitively, but the SQL uses the canonical
          ' column spelling. For example, "@taskpriorityorder" produces "[TaskPriorityOrder] =
          ' @taskpriorityorder".
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      ' An empty parameter array leaves off the WHERE clause and returns all rows.
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Exact-match filter with sorting. The WHERE clause must be appended before ORDER BY, because
  ''' SQL requires that order.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      ' The sort text is validated only after all parameters pass, so a bad parameter name is
      ' reported before a bad sort.
      strCommand &= " ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Returns every row matching all parameters. Strings use LIKE and other values use "=", as in
  ''' GetDataRowLike, but the whole result table is kept.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          ' For example, a String value "Low%" for @TaskPriorityDescription matches any
          ' description starting with "Low".
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] LIKE " & spParam.ParameterName)
        Else
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Same as GetDataTableLike, with an ORDER BY built by GetOrderByClause appended after the WHERE
  ''' clause.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] LIKE " & spParam.ParameterName)
        Else
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      ' The ORDER BY is always added here, so an empty sort string is an error, not "no sort".
      strCommand &= " ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Key lookup that returns a table, not a row. The table holds zero or one row, matched on the
  ''' Guid parameter.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidiTaskPriorityID As System.Guid) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Key lookup with a sort clause appended after the fixed WHERE. With at most one matching row,
  ''' the sort has nothing to reorder, but the sort text is still validated.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidiTaskPriorityID As System.Guid) As clsDtiTaskPriority
    'Return reference.
    Dim dtiData As clsDtiTaskPriority
    ' GetOrderByClause runs while the command text is being built, so a bad sort string fails
    ' before any database call.
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dtiData = New clsDtiTaskPriority
          sdaAdapter.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function

  ''' <summary>
  ''' Reads every row into a new typed data set, not a bare table.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiTaskPriority
    'Return reference.
    Dim dsiData As clsDsiTaskPriority
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      Using scCommand As New SqlCommand(strCommand, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dsiData = New clsDsiTaskPriority
          ' The table name argument tells Fill to load the rows into the data set's table named
          ' "iTaskPriority". The typed data set can then expose them through its own table.
          sdaAdapter.Fill(dsiData, "iTaskPriority")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dsiData
  End Function

  ''' <summary>
  ''' Unfiltered data-set read sorted by the validated sort expression.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiTaskPriority
    'Return reference.
    Dim dsiData As clsDsiTaskPriority
    ' Any exception from building the sort clause is reported with the GetDataSet message prefix.
    Try
      'Define command.
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dsiData = New clsDsiTaskPriority
          sdaAdapter.Fill(dsiData, "iTaskPriority")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dsiData
  End Function

  ''' <summary>
  ''' Exact-match filtered read into a typed data set. The WHERE clause is built as in the
  ''' exact-match GetDataTable overload, with "=" for every parameter.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
    'Return reference.
    Dim dsiData As clsDsiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dsiData = New clsDsiTaskPriority
          ' The data set is created right before Fill. If an error occurs, no partly filled data
          ' set is returned.
          sdaAdapter.Fill(dsiData, "iTaskPriority")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dsiData
  End Function

  ''' <summary>
  ''' Exact-match filtered and sorted read into a typed data set, with WHERE placed before ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
    'Return reference.
    Dim dsiData As clsDsiTaskPriority
    Try
      Dim strWhere As New List(Of String)
      Dim strCommand As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          strWhere.Add("[" & GetColumnName(spParam.ParameterName.Substring(1)) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWhere.Count > 0 Then strCommand &= " WHERE " & Join(strWhere.ToArray, " AND ")
      ' The sort is validated after the filters, so the first invalid input found is the one
      ' reported.
      strCommand &= " ORDER BY " & GetOrderByClause(strOrderBy)
      Using scCommand As New SqlCommand(strCommand, scConnection)
        'Specify parameters.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill data set.
          dsiData = New clsDsiTaskPriority
          sdaAdapter.Fill(dsiData, "iTaskPriority")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try
    Return dsiData
  End Function

  ''' <summary>
  ''' The fixed list of column names allowed in generated WHERE and ORDER BY text. Its spellings are
  ''' the canonical forms that GetColumnName returns.
  ''' </summary>
  Private Shared ReadOnly astrTaskPriorityColumns() As String = {"iTaskPriorityID", "TaskPriorityOrder", "TaskPriorityDescription"}

  ''' <summary>
  ''' Maps a caller-supplied name to the matching known column, ignoring case. Any name not in
  ''' astrTaskPriorityColumns throws, which keeps unknown identifiers out of the SQL.
  ''' </summary>
  Private Shared Function GetColumnName(ByVal strName As String) As String
    For Each strColumn As String In astrTaskPriorityColumns
      ' The comparison is ordinal and case-insensitive with no culture rules. For example,
      ' "tASKpRIORITYoRDER" returns "TaskPriorityOrder".
      If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then Return strColumn
    Next
    ' Reached only when no column matched, including for an empty name.
    Throw New ApplicationException("Unknown column name: " & strName)
  End Function

  ''' <summary>
  ''' Rebuilds a caller's sort string from validated pieces, never copying it through. For example,
  ''' "taskpriorityorder desc, [iTaskPriorityID]" becomes "[TaskPriorityOrder] DESC,
  ''' [iTaskPriorityID]". A Nothing argument fails on Split, and the calling method wraps that
  ''' error.
  ''' </summary>
  Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
    Dim strTerms As New List(Of String)
    ' Each comma-separated term is one sort key. An empty term, such as from a trailing comma or
    ' an empty string, splits into no parts and is rejected below.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Spaces, tabs and line breaks all separate the name from the direction. Runs of them are
      ' ignored, so "Order   ASC" splits into two parts.
      Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
      ' A term must be a column name with an optional direction. Extra words, such as "Order DESC
      ' NULLS", are rejected.
      If astrParts.Length = 0 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      Dim strName As String = astrParts(0)
      ' One pair of surrounding brackets is removed so "[Name]" and "Name" are treated the same.
      ' "[]" becomes an empty name, which GetColumnName rejects.
      If strName.Length >= 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then strName = strName.Substring(1, strName.Length - 2)
      Dim strResult As String = "[" & GetColumnName(strName) & "]"
      If astrParts.Length = 2 Then
        ' The direction is upper-cased with invariant culture, so "desc" and "Desc" both become
        ' "DESC". Only ASC and DESC are accepted.
        Dim strDirection As String = astrParts(1).ToUpperInvariant()
        If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
        strResult &= " " & strDirection
      End If
      strTerms.Add(strResult)
    Next
    ' A term without a direction stays as just the bracketed column, which leaves the server's
    ' default ascending order.
    Return Join(strTerms.ToArray, ", ")
  End Function

#End Region

End Class
