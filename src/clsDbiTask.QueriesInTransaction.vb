' Reads rows of the iTask table through a connection and transaction supplied by the caller,
' returning them either as a clsDtiTask or as a clsDsiTask filled under the table name "iTask".
' Every method selects the same 21 columns and differs only in filtering: no filter, a single
' iTaskID key, or a WHERE clause built from the names of the supplied SqlParameters. The "Like"
' variants compare String values with LIKE and all other values with equality. The "Sort" variants
' first pass the ORDER BY text through CheckOrderByClause, then append it verbatim. Any failure
' other than ThreadAbortException is rewrapped in an ApplicationException that keeps the original
' as InnerException.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiTask

#Region "Custom Methods"
 ''' <summary>
 ''' Guards the ORDER BY text, which is concatenated into SQL rather than parameterised. Only word
 ''' characters, whitespace, square brackets, commas and periods are accepted, so "[TaskDate] DESC,
 ''' [TaskOrder]" passes, while anything containing a semicolon, quote, parenthesis or dash throws.
 ''' A Nothing argument skips the check entirely.
 ''' </summary>
 Private Shared Sub CheckOrderByClause(strOrderBy As String)
  ' Every caller invokes this inside its Try block, so the ApplicationException raised here
  ' reaches the caller wrapped a second time by that method's generic catch.
  If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
 End Sub

 ''' <summary>
 ''' Returns the clsDtiTask rows matching all supplied parameters, combined with AND. String values
 ''' are matched with LIKE, so the caller supplies any wildcards; for example, "%pump%" finds
 ''' substrings. With no parameters, every row of iTask is returned.
 ''' </summary>
 Friend Shared Function GetDataTableLike(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTask
  Try
   ' Collects one predicate per parameter. They are joined with " AND " once the loop finishes.
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   ' Each parameter's name, without its '@', becomes the bracketed column name, so names must
   ' match iTask columns exactly. For example, @JobID gives "[JobID] = @JobID".
   For Each spParam As SqlClient.SqlParameter In aspParams
    ' Rejects a name without a leading '@' before any SQL is built. Without that '@', the name
    ' would appear in the SQL text as a bare identifier instead of a parameter reference.
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    ' The operator is chosen from the runtime type of Value, not from the column type. A String
    ' "A%" on @TaskNumber yields "[TaskNumber] LIKE @TaskNumber", while an Integer 5 yields
    ' "[TaskNumber] = @TaskNumber".
    If TypeOf spParam.Value Is String Then
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
    Else
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
    End If
   Next
   ' For two parameters, the result appends " WHERE [JobID] = @JobID AND [TaskDescription] LIKE
   ' @TaskDescription". An empty list leaves the base SELECT unfiltered.
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    ' The caller's own SqlParameter instances are attached to this command. A SqlParameter can sit
    ' in only one parameter collection at a time, so instances already held by another command
    ' cannot be passed in.
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dtiTask As New clsDtiTask
     ' Fill executes the query inside stTransaction. The Using blocks dispose the adapter and
     ' command but leave the connection and transaction to the caller.
     sdaAdapter.Fill(dtiTask)
     Return dtiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   ' Rethrown unchanged so a thread abort is not disguised as a data-access error by the catch
   ' below.
   Throw

  Catch exThrown As Exception
   ' The message prefix is shared by all four methods that return clsDtiTask, so the wrapped
   ' InnerException is what identifies the underlying failure.
   Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Same filtering as GetDataTableLike, with the rows ordered by the caller's ORDER BY text. The
 ''' text is validated before any SQL is assembled.
 ''' </summary>
 Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTask
  Try
   ' Runs first so that a rejected clause fails before any parameter is inspected.
   CheckOrderByClause(strOrderBy)
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   For Each spParam As SqlClient.SqlParameter In aspParams
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    If TypeOf spParam.Value Is String Then
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
    Else
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
    End If
   Next
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))
   ' ORDER BY must come after WHERE, so it is appended last. For example, "[TaskOrder], [TaskDate]
   ' DESC" gives "... WHERE [JobID] = @JobID ORDER BY [TaskOrder], [TaskDate] DESC".
   strSQL += (" ORDER BY " & strOrderBy)

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dtiTask As New clsDtiTask
     sdaAdapter.Fill(dtiTask)
     Return dtiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Loads the rows whose iTaskID equals the given Guid into a clsDtiTask. An id with no match
 ''' returns an empty result rather than an error.
 ''' </summary>
 Friend Shared Function GetDataTable(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidiTaskID As Guid) As clsDtiTask
  Try
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    ' AddWithValue infers the SQL type from the Guid, so the key is sent as a typed parameter
    ' instead of as text.
    scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dtiTask As New clsDtiTask
     sdaAdapter.Fill(dtiTask)
     Return dtiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Key lookup as in GetDataTable, with the validated ORDER BY text appended after the WHERE
 ''' clause.
 ''' </summary>
 Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidiTaskID As Guid) As clsDtiTask
  Try
   CheckOrderByClause(strOrderBy)
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID ORDER BY " & strOrderBy
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dtiTask As New clsDtiTask
     sdaAdapter.Fill(dtiTask)
     Return dtiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Loads every row of iTask, unfiltered, into a new clsDsiTask.
 ''' </summary>
 Friend Shared Function GetDataSet(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction) As clsDsiTask
  Try
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     ' The table name argument makes Fill load the rows into the DataTable named "iTask" inside
     ' the set, creating it if the set does not already contain one.
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Unfiltered load, like GetDataSet, but ordered by the caller's validated ORDER BY text.
 ''' </summary>
 Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction) As clsDsiTask
  Try
   CheckOrderByClause(strOrderBy)
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] ORDER BY " & strOrderBy
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Returns the clsDsiTask rows whose columns equal every supplied parameter value, combined with
 ''' AND.
 ''' </summary>
 Friend Shared Function GetDataSet(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTask
  Try
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   For Each spParam As SqlClient.SqlParameter In aspParams
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    ' Unlike the Like variants, every value is compared with "=", including strings. A value such
    ' as "50%" is therefore matched literally rather than as a pattern.
    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
   Next
   ' With no parameters, this overload behaves like the parameterless GetDataSet and returns every
   ' row.
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Equality filter as in the parameter overload of GetDataSet, followed by the validated ORDER BY
 ''' text.
 ''' </summary>
 Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTask
  Try
   CheckOrderByClause(strOrderBy)
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   For Each spParam As SqlClient.SqlParameter In aspParams
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
   Next
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))
   ' Appended after any WHERE clause. When no parameters are given, it directly follows FROM
   ' [iTask].
   strSQL += (" ORDER BY " & strOrderBy)

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' DataSet counterpart of GetDataTableLike: String values use LIKE and all other values use "=",
 ''' with results loaded into the "iTask" table of a new clsDsiTask.
 ''' </summary>
 Friend Shared Function GetDataSetLike(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTask
  Try
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   For Each spParam As SqlClient.SqlParameter In aspParams
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    ' As in the other Like variants, the type of Value decides the operator. A number held in a
    ' String therefore still takes LIKE.
    If TypeOf spParam.Value Is String Then
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
    Else
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
    End If
   Next
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Combines the LIKE or equality filter with the validated ORDER BY text, returning a clsDsiTask.
 ''' </summary>
 Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTask
  Try
   CheckOrderByClause(strOrderBy)
   Dim lstrWhere As New List(Of String)

   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask]"

   For Each spParam As SqlClient.SqlParameter In aspParams
    If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
    If TypeOf spParam.Value Is String Then
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
    Else
     lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
    End If
   Next
   If lstrWhere.Count > 0 Then strSQL += (" WHERE " & Join(lstrWhere.ToArray, " AND "))
   ' Verbatim concatenation is acceptable here only because CheckOrderByClause has already
   ' restricted the characters this text may contain.
   strSQL += (" ORDER BY " & strOrderBy)

   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddRange(aspParams)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Fills the "iTask" table of a new clsDsiTask with the rows matching the given iTaskID. An
 ''' unknown id leaves that table empty.
 ''' </summary>
 Friend Shared Function GetDataSet(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidiTaskID As Guid) As clsDsiTask
  Try
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

 ''' <summary>
 ''' Runs the same key lookup as the Guid overload of GetDataSet and also returns a clsDsiTask. Only
 ''' the label in its error message differs.
 ''' </summary>
 Friend Shared Function GetRecord(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidiTaskID As Guid) As clsDsiTask
  Try
   Dim strSQL As String = "SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] FROM [iTask] WHERE [iTaskID] = @iTaskID"
   Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
    ' The key travels as the @iTaskID parameter, matching the placeholder in the WHERE clause of
    ' the query text above.
    scCommand.Parameters.AddWithValue("@iTaskID", guidiTaskID)

    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
     Dim dsiTask As New clsDsiTask
     sdaAdapter.Fill(dsiTask, "iTask")
     Return dsiTask
    End Using
   End Using
  Catch exThrown As Threading.ThreadAbortException
   Throw

  Catch exThrown As Exception
   ' Labelled GetRecord so failures from this method can be told apart from those of the
   ' GetDataSet overloads.
   Throw New ApplicationException("clsDbiTask.GetRecord: Error retrieving data from table ""iTask"": " & exThrown.Message, exThrown)
  End Try
 End Function

#End Region

End Class
