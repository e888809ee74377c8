' Reads and deletes rows of the iRecertificationConnectionToStructure table through ADO.NET, and
' finds rows in a typed table that is already filled. The read methods share one pattern. Each
' starts from a fixed SELECT of the four columns and turns every supplied SqlParameter named
' "@Column" into a WHERE condition joined with AND. It then attaches those same parameters to a
' SqlCommand bound to the caller's connection and transaction, and fills a new typed dataset.
' Every method wraps failures in an ApplicationException that names the table, and lets thread
' aborts pass through unchanged. LookupDataRowFromTable never touches the database; it turns the
' same kind of parameters into a DataTable filter expression.
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure
#Region "Retrieve Records"
  ''' <summary>
  ''' Retrieve rows from the table into a strongly-typed dataset.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Builds the query, runs it on the caller's connection and transaction, and returns a newly
    ' filled dataset. If the connection is closed, SqlDataAdapter.Fill opens it for the read and
    ' closes it again. A transaction that is passed in must belong to this same connection.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        ' Each name must start with '@' because it serves twice: stripped, it is the column name,
        ' and whole, it is the placeholder in the SQL text. A name without the '@' is rejected
        ' before any SQL runs, and that exception is then wrapped by the handler below.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Trim removes every '@' from both ends, so "@RecertificationConnectionToStructureOrder"
        ' becomes "[RecertificationConnectionToStructureOrder] =
        ' @RecertificationConnectionToStructureOrder". Only the names go into the SQL text; the
        ' values travel as parameters.
        astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      ' With no parameters the WHERE clause is left off and every row of the table is returned.
      ' Two parameters give "WHERE [A] = @A AND [B] = @B".
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      ' The command is enlisted in the caller's transaction. Passing Nothing runs it outside any
      ' transaction, which SqlClient allows only when the connection has no local transaction
      ' pending.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' The caller's own parameter objects are attached here. They must not already belong to
        ' another command's parameter collection, and they cannot be added to a second command
        ' until they are removed from this one.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsiRecertificationConnectionToStructure
          ' The source table name matches the typed dataset's table, so the rows land in that
          ' strongly typed table and not in a new untyped one.
          sdaDataAdapter.Fill(GetDataSet, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      ' Thread aborts are rethrown unchanged, so the general handler below does not turn them into
      ' an ApplicationException.
      Throw
    Catch ex As Exception
      ' Any other failure, including the missing '@' check above, is wrapped with the table name
      ' and keeps the original as the inner exception. No partly filled dataset reaches the
      ' caller.
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve rows from the table into a strongly-typed dataset with an order by.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Builds the same query as the parameter-array GetDataSet, then adds an ORDER BY clause after
    ' the optional WHERE.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      ' strOrderBy is appended as SQL text, so it must be a valid ORDER BY list such as
      ' "[RecertificationConnectionToStructureOrder] ASC". An empty string leaves a bare ORDER BY,
      ' and executing the query fails.
      strSQL &= " ORDER BY " & strOrderBy
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetDataSetSort, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve rows from the table into a strongly-typed dataset with the "like" comparison operator.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Matches the parameter-array GetDataSet, except that parameters with string values are
    ' compared with LIKE instead of =.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' The operator follows the parameter's runtime value. A String value gets LIKE, so the
        ' caller puts any wildcards in the value; any other type, and a Nothing value, gets =. For
        ' example, "@RecertificationConnectionToStructure" set to "Main%" gives
        ' "[RecertificationConnectionToStructure] LIKE @RecertificationConnectionToStructure",
        ' which matches every value that starts with Main.
        If TypeOf spParam.Value Is String Then
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLike = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetDataSetLike, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve rows from the table into a strongly-typed dataset with the "like" comparison operator with an order by.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Combines the operator choice of GetDataSetLike with the appended ORDER BY text of
    ' GetDataSetSort.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        If TypeOf spParam.Value Is String Then
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      ' The ordering goes after the WHERE clause built above, so the statement reads SELECT,
      ' WHERE, ORDER BY whether or not any conditions were added.
      strSQL &= " ORDER BY " & strOrderBy
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLikeSort = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetDataSetLikeSort, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve a single record from the table by primary key.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure
    ' The key travels as a parameter. A Guid that matches nothing gives a dataset with an empty
    ' table, not an error.
    Try
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' AddWithValue infers the SQL type uniqueidentifier from the Guid argument.
        scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetDataSet, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataSet: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve a single record from the table by primary key.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure
    ' Runs the same primary-key query as the Guid overload of GetDataSet; only the method name in
    ' the wrapped error message differs.
    Try
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetRecord, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve single record from the table by designated fields.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Builds the query exactly like the parameter-array GetDataSet. The filled table holds every
    ' row that meets all the conditions, and an empty parameter list returns the whole table.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetRecord, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Retrieve single record from the table by designated fields with the "like" comparison operator.
  ''' </summary>
  ''' <returns>Strongly-typed dataset.</returns>
  ''' <remarks>The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.</remarks>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure
    ' Behaves like GetDataSetLike, with GetRecord in the error text: String values are compared
    ' with LIKE and all other values with =.
    Try
      Dim astrFields As New List(Of String)
      Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        If TypeOf spParam.Value Is String Then
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          astrFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If astrFields.Count > 0 Then
        strSQL &= " WHERE " & Join(astrFields.ToArray, " AND ")
      End If
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          GetRecordLike = New clsDsiRecertificationConnectionToStructure
          sdaDataAdapter.Fill(GetRecordLike, "iRecertificationConnectionToStructure")
        End Using
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetRecord: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
#End Region
#Region "Delete Record"
  ''' <summary>
  ''' Delete record from table.
  ''' </summary>
  Friend Shared Sub Delete(ByVal guidRecertificationConnectionToStructureID As Guid)
    ' Opens its own connection from ApplicationVariables.gConnectionString, so the delete runs and
    ' commits by itself, outside any transaction the caller may hold.
    Try
      Dim strSQL As String = "DELETE FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)
          ' An ID that matches no row affects zero rows and raises no error. The row count that
          ' ExecuteNonQuery returns is discarded.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.Delete: Error deleting data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Delete record from table with transactionable SqlConnection.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidRecertificationConnectionToStructureID As Guid)
    ' Uses the caller's connection, which must already be open because ExecuteNonQuery does not
    ' open it. The command carries no SqlTransaction, so SqlClient refuses to run it if the
    ' connection has a local transaction pending.
    Try
      Dim strSQL As String = "DELETE FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)
        ' As in the other overloads, a missing ID affects zero rows and is not reported.
        scCommand.ExecuteNonQuery()
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.Delete: Error deleting data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Deletes a record from the table with transaction-enabled SQL Connection object.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As Guid)
    ' Runs the delete inside the caller's transaction on its open connection. The delete takes
    ' effect only when the caller commits and is undone by a rollback, and the transaction must
    ' belong to scConnection.
    Try
      Dim strSQL As String = "DELETE FROM [iRecertificationConnectionToStructure] WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)
        scCommand.ExecuteNonQuery()
      End Using
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.Delete: Error deleting data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Sub
#End Region
  ''' <summary>
  ''' Locates a record in the RecertificationConnectionToStructure DataTable object by column values. The SqlParameters should be built like "[FieldName] = @FieldName", then passed into this function.
  ''' </summary>
  Friend Shared Function LookupDataRowFromTable(ByVal dtTable As clsDbiRecertificationConnectionToStructure.clsDtiRecertificationConnectionToStructure, ByVal ParamArray aspParams() As SqlParameter) As clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure
    ' Filters the rows already loaded in dtTable with a DataTable.Select expression, without
    ' querying the database, and returns the first match or Nothing. Each parameter value is
    ' written into the expression as literal text, one condition per parameter, joined with AND.
    Dim astrFields As New List(Of String)
    Try
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Substring(1) removes only the leading '@', and the column name goes into the filter
        ' expression without brackets.
        If TypeOf spParam.Value Is String Then
          ' Single quotes are doubled, so a value such as it's becomes 'it''s' inside the
          ' expression.
          astrFields.Add(spParam.ParameterName.Substring(1) & " = '" & CType(spParam.Value, String).Replace("'", "''") & "'")
        ElseIf TypeOf spParam.Value Is Boolean Then
          ' The Boolean is concatenated as True or False, giving for example
          ' "RecertificationConnectionToStructureIsActive = 'True'", which the expression engine
          ' compares against the Boolean column.
          astrFields.Add(spParam.ParameterName.Substring(1) & " = '" & CType(spParam.Value, Boolean) & "'")
        ElseIf TypeOf spParam.Value Is DateTime Then
          ' Formatting with the invariant culture's DateTimeFormat keeps the date text the same
          ' whatever the culture of the current thread.
          astrFields.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat, spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
        ElseIf IsNumeric(spParam.Value) Then
          ' IsNumeric also accepts numeric strings, but the first branch has already taken all
          ' strings, so this branch sees only numeric types. They are formatted invariantly, so
          ' 2.5 is written with a '.' whatever the current culture.
          astrFields.Add(String.Format(System.Globalization.CultureInfo.InvariantCulture.NumberFormat, spParam.ParameterName.Substring(1) & " = {0}", spParam.Value))
        Else
          ' Any other type, such as Guid or DBNull, is rejected with its type name. A Nothing
          ' value fails on the GetType call here, and the handler below wraps that error.
          Throw New ApplicationException("Cannot select by data type '" & spParam.Value.GetType.ToString & "' on field [" & spParam.ParameterName.Substring(1) & "]")
        End If
      Next
      ' With no parameters the joined expression is empty, Select returns every row, and the first
      ' row of the table comes back.
      Dim adrRows() As clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure = CType(dtTable.Select(String.Join(" AND ", astrFields.ToArray)), clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure())
      ' When several rows match, only the first element of the Select result is returned. No match
      ' gives Nothing, not an exception.
      If adrRows Is Nothing OrElse adrRows.Length = 0 Then Return Nothing Else Return adrRows(0)
    Catch threadAbortException As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' Errors in the filter expression, such as a column name the table lacks, arrive here and
      ' are wrapped with the table name.
      Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.LookupDataRowFromTable: Error filtering data in table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
    End Try
  End Function
End Class
