Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTransaction

  ''' <summary>
  ''' Each comma-separated sort item must be one column reference with an optional qualifier and
  ''' dot, then an optional ASC or DESC, matched case-insensitively. The column can be a bracketed
  ''' name, a plain identifier or a column ordinal. For example, "[iTransactionDate] DESC, 2"
  ''' passes, but "LEN(iTransactionNote)" or "iTransactionDate + 1" fails.
  ''' </summary>
  Private Shared ReadOnly rxOrderByItem As New Regex("^\s*(?:(?:\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)\s*\.\s*)?(?:\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*|\d+)(?:\s+(?:ASC|DESC))?\s*$", RegexOptions.IgnoreCase)

  ''' <summary>
  ''' Checks a caller-supplied ORDER BY text, because it is concatenated into the statement and
  ''' cannot be sent as a parameter. It only accepts or throws; it never rewrites the text.
  ''' </summary>
  Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
    ' Splitting on commas means a bracketed name that itself contains a comma is cut in two, and
    ' both halves are rejected. An empty string yields one empty item, which fails the pattern, so
    ' an empty sort is an error rather than "no sort". A Nothing sort text throws from Split.
    For Each strItem As String In strOrderBy.Split(","c)
      If Not rxOrderByItem.IsMatch(strItem) Then
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
    Next
    ' The original text is returned unchanged, including its spacing and case, so the server sees
    ' exactly what the caller passed.
    Return strOrderBy
  End Function

#Region "Select"

#Region "DataTable"

#Region "FilterTransactions"

  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDtitransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransaction
    ' The Try covers building the statement too, so validation errors reach the caller through the
    ' same wrapping as database errors.
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        ' The prefix is checked before the name is used as a column or placeholder. A name without
        ' "@" would not bind as a SQL Server parameter.
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        ' The column name comes from the parameter name: "@ContactID" gives "[ContactID] =
        ' @ContactID". Trim strips every leading and trailing "@", so "@@ContactID" filters
        ' [ContactID] but still binds to "@@ContactID". Two parameters naming the same column add
        ' two conditions that must both hold.
        lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        ' Conditions are joined with AND only, so every supplied field must match. With no
        ' parameters there is no WHERE, and every row in the table is returned.
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      ' stTransaction may be Nothing. If the connection has a pending local transaction, SqlClient
      ' requires the command to carry that same transaction, or execution fails.
      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        ' These are the caller's own SqlParameter objects, not copies. A parameter already held by
        ' another command's collection makes AddRange throw, so each call needs parameters not
        ' attached elsewhere.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          ' A new typed table is created on every call. Columns from the SELECT map to it by name,
          ' so the column list and clsDtiTransaction must stay in step.
          Dim dtTable As New clsDtiTransaction
          ' Fill opens a closed connection and closes it again afterwards. An already open
          ' connection is left open, so the caller keeps ownership of its state.
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' ThreadAbortException is rethrown as is, so it is not hidden inside an
      ' ApplicationException. The runtime would re-raise it at the end of the Catch block anyway.
      Throw
    Catch ex As Exception
      ' Every other failure is wrapped, including the ApplicationExceptions thrown above for bad
      ' parameter names. Callers always see an ApplicationException, with the cause in
      ' InnerException.
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDtiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransaction
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      ' add order by clause to select statement
      strSQLCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

      ' Sort validation has already run by this point, so a rejected sort expression throws before
      ' any command is created or any query reaches the server.
      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dtTable As New clsDtiTransaction
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDtiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.
  '''
  '''This function adjusts the query to be evaluated as follows:
  '''  If the parameter was a string, the argument is treated as a search pattern and the 
  '''    corresponding case is processed with the LIKE operator. The string should include the 
  '''    SQL wildcard characters "%" and "_" and "[ ]" construct.
  '''  If the parameter was not a string, the argument is treated as if an equals task is
  '''   being performed as per the normal Sql select statement.
  '''</exception>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransaction
    ' Same as GetDataTable, except that String-valued parameters are matched with LIKE instead of
    ' "=".
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        ' The choice depends on the runtime type of Value, not on the parameter's SqlDbType. A
        ' String value always gets LIKE, so "%", "_" and "[" in it act as wildcards even when an
        ' exact match was meant. For example, "Bolt%" matches "Bolt 10mm". A Nothing or DBNull
        ' value is not a String, so it falls to "=", and under default ANSI_NULLS settings "=
        ' NULL" matches no rows.
        If TypeOf pParam.Value Is String Then
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dtTable As New clsDtiTransaction
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDtiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.
  '''
  '''This function adjusts the query to be evaluated as follows:
  '''  If the parameter was a string, the argument is treated as a search pattern and the 
  '''    corresponding case is processed with the LIKE operator. The string should include the 
  '''    SQL wildcard characters "%" and "_" and "[ ]" construct.
  '''  If the parameter was not a string, the argument is treated as if an equals task is
  '''   being performed as per the normal Sql select statement.
  '''</exception>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransaction
    ' Combines the LIKE filtering of GetDataTableLike with a validated ORDER BY.
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        If TypeOf pParam.Value Is String Then
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      ' add order by clause to select statement
      strSQLCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dtTable As New clsDtiTransaction
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


#End Region

  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDtiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long) As clsDtiTransaction
    Try
      ' Filters on iTransactionID only. When no row has that ID, an empty table is returned rather
      ' than Nothing.
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"
      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        ' AddWithValue with a Long infers a BigInt parameter, so the comparison does not depend on
        ' string conversion.
        scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dtTable As New clsDtiTransaction
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDtiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long) As clsDtiTransaction
    Try
      ' The sort is validated while the statement text is built, before the Using block, so a bad
      ' sort never opens a command.
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID ORDER BY " & ValidatedOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dtTable As New clsDtiTransaction
          sdaAdapter.Fill(dtTable)
          Return dtTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "DataSet"


  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTransaction
    ' Returns the whole table, unfiltered, inside the typed data set.
    Try
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          ' The table name passed to Fill must match the typed table inside clsDsiTransaction for
          ' rows to land in it. With a different name, Fill creates a separate untyped table
          ' instead.
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTransaction
    Try
      ' The ORDER BY is appended directly after FROM because this form has no WHERE clause.
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] ORDER BY " & ValidatedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function

#Region "FilterTrnasactions"

  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    ' Data set form of the parameter filter. Its exact-match rules are the same as GetDataTable's,
    ' and it fills the "iTransaction" table of the set.
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    ' Data set form of GetDataTableSort. The filter is applied first, then the validated sort.
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      ' add order by clause to select statement
      strSQLCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function

  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.
  '''
  '''This function adjusts the query to be evaluated as follows:
  '''  If the parameter was a string, the argument is treated as a search pattern and the 
  '''    corresponding case is processed with the LIKE operator. The string should include the 
  '''    SQL wildcard characters "%" and "_" and "[ ]" construct.
  '''  If the parameter was not a string, the argument is treated as if an equals task is
  '''   being performed as per the normal Sql select statement.
  '''</exception>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    ' Data set form of GetDataTableLike. Only String values use LIKE; all other values use "=".
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        If TypeOf pParam.Value Is String Then
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function


  '''<summary>
  '''Gets all data from table iTransaction and sorts according to given SQL, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.
  '''
  '''This function adjusts the query to be evaluated as follows:
  '''  If the parameter was a string, the argument is treated as a search pattern and the 
  '''    corresponding case is processed with the LIKE operator. The string should include the 
  '''    SQL wildcard characters "%" and "_" and "[ ]" construct.
  '''  If the parameter was not a string, the argument is treated as if an equals task is
  '''   being performed as per the normal Sql select statement.
  '''</exception>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    ' Data set form of GetDataTableLikeSort, combining LIKE filtering with a validated ORDER BY.
    Try
      Dim lstWhereClauses As New Generic.List(Of String)
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' for each SQL arameter (if any) that were passed in, add a where clause element.
      ' The parameters are expected to be named identically to the field names, except for a leading @
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        If TypeOf pParam.Value Is String Then
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhereClauses.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      ' if any where clause elements were added, add them to the SQL command string with appropriate syntax.
      If lstWhereClauses.Count > 0 Then
        strSQLCommand &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
      End If

      ' add order by clause to select statement
      strSQLCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function

#End Region

  '''<summary>
  '''Gets all data from table iTransaction, returning as a clsDsiTransaction.
  '''</summary>
  '''<exception cref="Threading.ThreadAbortException">Rethrown.</exception>
  '''<exception cref="System.ApplicationException">Thrown in other exception conditions.
  '''Access to the InnerException property will reveal the underlying exception.</exception>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long) As clsDsiTransaction
    ' Data set form of the single-ID lookup. If the ID is not found, the "iTransaction" table in
    ' the set is left empty.
    Try
      Dim strSQLCommand As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"
      Using scCommand As New SqlCommand(strSQLCommand, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsSet As New clsDsiTransaction
          sdaAdapter.Fill(dsSet, "iTransaction")
          Return dsSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#End Region

End Class
