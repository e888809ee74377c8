Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiTask


#Region " ORDER BY validation "

  ' Accepts a list of column names, each optionally followed by ASC or DESC
  Private Const ORDER_BY_PATTERN As String = _
        "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$"

  ' Method returns the ORDER BY clause if it only holds column names and sort directions
  Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
    ' Nothing skips the pattern check and is returned as it is. An empty or blank string fails the
    ' check because at least one name is required. "TaskDate DESC, [TaskNumber]" matches, but a
    ' semicolon, quote or parenthesis outside brackets makes the text fail.
    If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then
      ' Callers run this inside their Try blocks, so this ArgumentException reaches them as the
      ' InnerException of an ApplicationException.
      Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
    End If
    Return strOrderBy
  End Function

#End Region

#Region " GetDataSet methods "

  ' Method returns a DataSet populated with the record matching the primary key, sorted
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidiTaskID As Guid) As clsDsiTask

    ' The sort is applied only to the rows whose iTaskID equals the given Guid.
    Try

      ' Use SqlCommand object to run a select query
      Dim scmSqlCommand As SqlCommand = New SqlCommand( _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID ORDER BY " & ValidateOrderBy(strOrderBy), _
            scConnection)

      Using scmSqlCommand
        ' AddWithValue infers a uniqueidentifier parameter from the Guid.
        scmSqlCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)

          ' Create and fill the DataSet
          Dim dstDataSet As clsDsiTask = New clsDsiTask()
          ' The adapter opens a closed connection for the fill and closes it again, and leaves an
          ' open one open. "iTask" names the typed table to fill. If the name did not match, Fill
          ' would add a new untyped table instead.
          sdaSqlDataAdapter.Fill(dstDataSet, "iTask")

          ' Return the DataSet
          Return dstDataSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      ' Rethrown unchanged so the abort is not wrapped in the ApplicationException below.
      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function

  ' Method returns a DataSet populated with the record matching the primary key
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidiTaskID As Guid) As clsDsiTask

    Try

      ' Use SqlCommand object to run a select query
      Dim scmSqlCommand As SqlCommand = New SqlCommand( _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID", _
            scConnection)

      Using scmSqlCommand
        scmSqlCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)

          ' Create and fill the DataSet
          Dim dstDataSet As clsDsiTask = New clsDsiTask()
          sdaSqlDataAdapter.Fill(dstDataSet, "iTask")

          ' Return the DataSet
          Return dstDataSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function


  ' Method returns a DataSet populated with rows that match specified parameters
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask

    Try

      ' Build SELECT query
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

      ' Add WHERE clauses
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        ' This is checked before any SQL is built. This ApplicationException is itself wrapped by
        ' the Catch below, so it reaches the caller as an inner exception.
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        ' The name without its '@' is used as the column name, so "@JobID" yields "[JobID] =
        ' @JobID". A name that is not a column of iTask makes SQL Server reject the query. Trim
        ' removes every leading and trailing '@'.
        lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
      Next
      ' With no parameters there is no WHERE clause and every row is returned. Several parameters
      ' are joined with AND, so a row must match all of them.
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Use SqlCommand to run SELECT query
      Using scmSqlCommand As New SqlCommand(strSQL, scConnection)
        ' The caller's SqlParameter objects join this command's collection. A SqlParameter already
        ' held by another collection cannot be added, so each call needs new parameter instances.
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)

          ' Create and fill the DataSet
          Dim dstDataSet As clsDsiTask = New clsDsiTask()
          sdaSqlDataAdapter.Fill(dstDataSet, "iTask")

          ' Return the DataSet
          Return dstDataSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function

  ' Method returns a DataSet populated with rows matching specified parameters
  ' NOTE: Method uses a LIKE clause instead of an = clause on all string parameters
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask

    Try

      ' Build SELECT query
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

      ' Add WHERE clauses
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        If TypeOf prmParameter.Value Is String Then
          ' LIKE is chosen from the runtime type of Value, not the column type. No wildcards are
          ' added, so the caller puts % or _ in the value, e.g. "%pump%". A value without
          ' wildcards matches almost like equality.
          lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] LIKE " & prmParameter.ParameterName)
        Else
          ' A DBNull value gives "= @name", which matches no rows while ANSI_NULLS is on, the SQL
          ' Server default.
          lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
        End If
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Use SqlCommand to run SELECT query
      Using scmSqlCommand As New SqlCommand(strSQL, scConnection)
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the DataSet
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)

          ' Create and fill the DataSet
          Dim dstDataSet As clsDsiTask = New clsDsiTask()
          sdaSqlDataAdapter.Fill(dstDataSet, "iTask")

          ' Return the DataSet
          Return dstDataSet
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function


#End Region

#Region " GetDataRow methods "

  ' Method returns the first DataRow from a DataTable filled with all rows from the database table
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDbiTask.clsDriTask

    Dim drwDataRow As clsDbiTask.clsDriTask = Nothing
    Try

      ' Use SqlCommand object to run a select query
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
      ' The transaction may be Nothing. When the connection has a pending transaction, SqlClient
      ' requires the command to carry it, so callers pass it in.
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Using dtbDataTable As New clsDbiTask.clsDtiTask()
            sdaSqlDataAdapter.Fill(dtbDataTable)
            ' No ORDER BY is sent, so SQL Server does not define which row comes first. The whole
            ' table is still read to return one row. Nothing is returned when the table is empty.
            If dtbDataTable.Rows.Count > 0 Then drwDataRow = CType(dtbDataTable.Rows(0), clsDbiTask.clsDriTask)
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try

    ' Return value
    Return drwDataRow
  End Function

  ' Method returns the first DataRow from a DataTable populated with rows that match specified parameters
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiTask.clsDriTask

    Dim drwDataRow As clsDbiTask.clsDriTask = Nothing
    Try

      ' Build SQL Select statement including parameters
      Dim lstWhere As New List(Of String)
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
      Next
      If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Use SqlCommand object to run a select query
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Using dtbDataTable As New clsDbiTask.clsDtiTask()
            sdaSqlDataAdapter.Fill(dtbDataTable)
            ' Only the first match is returned, again in no defined order. Nothing is returned
            ' when no row matches.
            If dtbDataTable.Rows.Count > 0 Then drwDataRow = CType(dtbDataTable.Rows(0), clsDbiTask.clsDriTask)
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try

    ' Return value
    Return drwDataRow
  End Function

  ' Method returns the first DataRow from a DataTable populated with rows that match specified parameters
  ' NOTE: Method uses a LIKE clause instead of an = clause on all string parameters
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiTask.clsDriTask

    Dim drwDataRow As clsDbiTask.clsDriTask = Nothing
    Try

      ' Build SQL Select statement including parameters
      Dim lstWhere As New List(Of String)
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        If TypeOf prmParameter.Value Is String Then
          lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] LIKE " & prmParameter.ParameterName)
        Else
          lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
        End If
      Next
      If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Use SqlCommand object to run a select query
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Using dtbDataTable As New clsDbiTask.clsDtiTask()
            sdaSqlDataAdapter.Fill(dtbDataTable)
            ' String parameters match by LIKE here as well, so a wildcard value can match several
            ' rows and only the first is returned.
            If dtbDataTable.Rows.Count > 0 Then drwDataRow = CType(dtbDataTable.Rows(0), clsDbiTask.clsDriTask)
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try

    ' Return value
    Return drwDataRow
  End Function

  ' Method returns the DataRow from a DataTable filled with the record matching the primary key
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiTaskID As Guid) As clsDbiTask.clsDriTask

    Dim drwDataRow As clsDbiTask.clsDriTask = Nothing
    Try

      ' Use SqlCommand object to run a select query
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)
        ' The key is sent as a parameter rather than joined into the text, so the statement text
        ' is the same for every Guid.
        scmSqlCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Using dtbDataTable As New clsDbiTask.clsDtiTask()
            sdaSqlDataAdapter.Fill(dtbDataTable)

            ' Get DataRow if it exists
            If dtbDataTable.Rows.Count > 0 Then drwDataRow = CType(dtbDataTable.Rows(0), clsDbiTask.clsDriTask)
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataRow: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try

    ' Return value
    Return drwDataRow
  End Function

#End Region

#Region " GetDataTable methods "

  ' Method returns a DataTable populated with all rows from the database table
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTask.clsDtiTask

    Try

      ' Use SqlCommand object to run a select query
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          ' Not disposed here, because ownership passes to the caller with the return value.
          Dim dtbDataTable As New clsDbiTask.clsDtiTask()
          sdaSqlDataAdapter.Fill(dtbDataTable)
          Return dtbDataTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function

  ' Method returns a DataTable populated with all rows from the database table, sorted
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTask.clsDtiTask

    Try

      ' Use SqlCommand object to run a select query
      Dim strSelect As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] ORDER BY " & ValidateOrderBy(strOrderBy)
      ' The ORDER BY text was checked before it was joined into the statement, so a rejected
      ' clause throws before any command is created.
      Using scmSqlCommand As New SqlCommand(strSelect, scConnection, stTransaction)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Dim dtbDataTable As New clsDbiTask.clsDtiTask()
          sdaSqlDataAdapter.Fill(dtbDataTable)
          Return dtbDataTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function


  ' Method returns a DataTable populated with rows that match specified parameters
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiTask.clsDtiTask

    Try

      ' Build SELECT query
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

      ' Add WHERE clauses
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Use SqlCommand to run SELECT query
      Using scmSqlCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Dim dtbDataTable As New clsDbiTask.clsDtiTask()
          sdaSqlDataAdapter.Fill(dtbDataTable)
          Return dtbDataTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function

  ' Method returns a DataTable populated with rows that match specified parameters, sorted
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiTask.clsDtiTask

    Try

      ' Build SELECT query
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = _
            "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

      ' Add WHERE clauses
      Dim prmParameter As SqlParameter
      For Each prmParameter In aspParams
        If Not prmParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)
        lstWhere.Add("[" & prmParameter.ParameterName.Trim("@"c) & "] = " & prmParameter.ParameterName)
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' ORDER BY must follow the WHERE clause, so it is appended last, after all parameters are
      ' joined.
      strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      ' Use SqlCommand to run SELECT query
      Using scmSqlCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scmSqlCommand.Parameters.AddRange(aspParams)

        ' Fill the data table
        Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
          Dim dtbDataTable As New clsDbiTask.clsDtiTask()
          sdaSqlDataAdapter.Fill(dtbDataTable)
          Return dtbDataTable
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      ' Error
      Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)

    End Try
  End Function


#End Region

End Class
