' Reads and writes rows of the xLicenseServer table, where each row holds a key, a value and a
' date, and returns reads as a typed row or a typed table. Most operations come in two forms. One
' form opens its own connection from ApplicationVariables.gConnectionString and closes it
' afterwards. The other form runs on a connection, and optionally a transaction, that the caller
' supplies, has already opened and goes on owning. Overloads that take SqlParameter arrays build
' their column lists from the parameter names, so each name must be "@" followed by a real column
' name. Each method wraps a failure in an ApplicationException that names the method and keeps the
' inner exception, but rethrows ThreadAbortException unchanged.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxLicenseServer

  ''' <summary>
  ''' Inserts one row on a connection of its own, which is opened before the command runs and closed
  ''' once it has finished. The call therefore cannot join a caller's transaction; use the overload
  ''' that takes a transaction for that.
  ''' </summary>
  Friend Shared Sub Insert(strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      ' The values go in as parameters, not as SQL text, so quotes or brackets in the key or value
      ' cannot change the statement. The date is sent as SqlDbType.DateTime.
      Const strSQL As String = "INSERT INTO [xLicenseServer] ([LicenseServerKey], [LicenseServerValue], [LicenseServerDate]) VALUES (@LicenseServerKey, @LicenseServerValue, @LicenseServerDate)"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
          scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
          scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
          scCommand.ExecuteNonQuery()
        End Using
        ' Leaving the Using block would dispose, and so close, the connection anyway. The explicit
        ' Close only releases it at the same point in the normal path.
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      ' The message puts the method and table name before the inner message, and the original
      ' exception is kept as InnerException for callers that need the SQL error details.
      Throw New System.ApplicationException("clsDbxLicenseServer.Insert: Error inserting record to table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Runs on the caller's connection and never opens or closes it, so the connection must already
  ''' be open. If that connection has a local transaction pending, ADO.NET refuses a command with no
  ''' transaction, and the call must go through the transaction overload instead.
  ''' </summary>
  Friend Shared Sub Insert(scConnection As SqlConnection, strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      Const strSQL As String = "INSERT INTO [xLicenseServer] ([LicenseServerKey], [LicenseServerValue], [LicenseServerDate]) VALUES (@LicenseServerKey, @LicenseServerValue, @LicenseServerDate)"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
        scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Insert: Error inserting record to table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Enlists the insert in the caller's transaction. The new row becomes permanent only when the
  ''' caller commits, and a rollback removes it.
  ''' </summary>
  Friend Shared Sub Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      Const strSQL As String = "INSERT INTO [xLicenseServer] ([LicenseServerKey], [LicenseServerValue], [LicenseServerDate]) VALUES (@LicenseServerKey, @LicenseServerValue, @LicenseServerDate)"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
        scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Insert: Error inserting record to table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Overwrites the value and date of the row or rows whose key equals strLicenseServerKey.
  ''' ExecuteNonQuery's affected-row count is discarded, so a key that matches nothing changes
  ''' nothing and raises no error.
  ''' </summary>
  Friend Shared Sub Update(strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      Const strSQL As String = "UPDATE [xLicenseServer] SET [LicenseServerValue] = @LicenseServerValue, [LicenseServerDate] = @LicenseServerDate WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
          scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
          scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  Friend Shared Sub Update(strLicenseServerKey As String, ParamArray aspParams() As SqlParameter)

    Try
      Dim lstrFields As New List(Of String)
      For Each sp As SqlParameter In aspParams
        ' The parameter name doubles as the column name, so a name without "@" would produce both
        ' a wrong column and a wrong placeholder. The check stops the call before any SQL is
        ' built.
        If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstrFields.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
      Next
      ' Only the bracketed names, taken from the caller's parameter names, are spliced into the
      ' text. Every value still travels as a parameter.
      Dim strSQL = "UPDATE [xLicenseServer] SET " & String.Join(", ", lstrFields.ToArray) & " WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The key parameter is added before the caller's parameters, and the WHERE clause always
          ' uses it.
          scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
          ' ADO.NET rejects a SqlParameter that another command's collection already holds, so
          ' callers should create new parameter objects for each call rather than reuse them.
          scCommand.Parameters.AddRange(aspParams)
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Same fixed-column update as the overload above, but on the caller's already open connection,
  ''' which this method leaves open.
  ''' </summary>
  Friend Shared Sub Update(scConnection As SqlConnection, strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      Const strSQL As String = "UPDATE [xLicenseServer] SET [LicenseServerValue] = @LicenseServerValue, [LicenseServerDate] = @LicenseServerDate WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
        scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Same dynamic-column update, built from the parameter names, but on the caller's open
  ''' connection. The rules about "@" names and an empty parameter list apply unchanged.
  ''' </summary>
  Friend Shared Sub Update(scConnection As SqlConnection, strLicenseServerKey As String, ParamArray aspParams() As SqlParameter)

    Try
      Dim lstrFields As New List(Of String)
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstrFields.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
      Next
      Dim strSQL = "UPDATE [xLicenseServer] SET " & String.Join(", ", lstrFields.ToArray) & " WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Fixed-column update enlisted in the caller's transaction. The changes last only if the caller
  ''' commits.
  ''' </summary>
  Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, strLicenseServerKey As String, strLicenseServerValue As String, dtLicenseServerDate As DateTime)

    Try
      Const strSQL As String = "UPDATE [xLicenseServer] SET [LicenseServerValue] = @LicenseServerValue, [LicenseServerDate] = @LicenseServerDate WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.Add("@LicenseServerValue", SqlDbType.NVarChar).Value = strLicenseServerValue
        scCommand.Parameters.Add("@LicenseServerDate", SqlDbType.DateTime).Value = dtLicenseServerDate
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Dynamic-column update on the caller's connection inside the caller's transaction. The SET list
  ''' is built the same way as in the other parameter-array overloads.
  ''' </summary>
  Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, strLicenseServerKey As String, ParamArray aspParams() As SqlParameter)

    Try
      Dim lstrFields As New List(Of String)
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstrFields.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
      Next
      Dim strSQL = "UPDATE [xLicenseServer] SET " & String.Join(", ", lstrFields.ToArray) & " WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@LicenseServerKey", SqlDbType.NVarChar).Value = strLicenseServerKey
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.Update: Error updating record in table ""xLicenseServer"": " & ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Returns the first row of the whole table, or Nothing when the table is empty. The query has no
  ''' ORDER BY, so the server decides which row comes first when there are several.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDrxLicenseServer
    ' Nothing stays the result when Fill brings back no rows.
    GetDataRow = Nothing
    Try
      Dim strSQL = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using lDtxLicenseServer As New clsDtxLicenseServer
              sdaAdapter.Fill(lDtxLicenseServer)
              If lDtxLicenseServer.Rows.Count > 0 Then
                ' The cast expects the table type to create clsDrxLicenseServer rows. The returned
                ' row still belongs to the table that the Using block disposes.
                GetDataRow = CType(lDtxLicenseServer.Rows(0), clsDrxLicenseServer)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

  Friend Shared Function GetDataRow(ParamArray aspParams() As SqlParameter) As clsDrxLicenseServer
    GetDataRow = Nothing
    Try
      Dim lstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Trim removes "@" from both ends of the name, whereas the Update overloads use TrimStart.
        ' A name that does not match a column makes the server reject the query.
        lstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      ' Join is the Visual Basic Strings.Join, which here works the same as String.Join.
      If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using lDtxLicenseServer As New clsDtxLicenseServer
              sdaAdapter.Fill(lDtxLicenseServer)
              If lDtxLicenseServer.Rows.Count > 0 Then
                GetDataRow = CType(lDtxLicenseServer.Rows(0), clsDrxLicenseServer)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

  Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDrxLicenseServer
    GetDataRowLike = Nothing
    Try
      Dim lstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Non-string values, such as a DateTime, and values that are Nothing or DBNull fail the
        ' TypeOf test and fall back to an exact "=" comparison.
        If TypeOf sp.Value Is String Then
          lstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lstrWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using lDtxLicenseServer As New clsDtxLicenseServer
              sdaAdapter.Fill(lDtxLicenseServer)
              If lDtxLicenseServer.Rows.Count > 0 Then
                GetDataRowLike = CType(lDtxLicenseServer.Rows(0), clsDrxLicenseServer)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Looks up a row by its key. AddWithValue infers the parameter type from the string argument,
  ''' here NVarChar. The result is Nothing when no row has that key.
  ''' </summary>
  Friend Shared Function GetDataRow(strLicenseServerKey As String) As clsDrxLicenseServer
    GetDataRow = Nothing
    Try
      Dim strSQL = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using lDtxLicenseServer As New clsDtxLicenseServer
              sdaAdapter.Fill(lDtxLicenseServer)
              If lDtxLicenseServer.Rows.Count > 0 Then
                GetDataRow = CType(lDtxLicenseServer.Rows(0), clsDrxLicenseServer)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns every row in a new table that the caller owns and must dispose. It is not inside a
  ''' Using block, unlike the temporary tables used by GetDataRow.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtxLicenseServer
    GetDataTable = Nothing
    Try
      Dim strSQL = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' The result is created before Fill runs, but a failing Fill ends in the wrapped
            ' exception, so a caller never receives a partly filled table.
            GetDataTable = New clsDtxLicenseServer
            sdaAdapter.Fill(GetDataTable)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns every row sorted by strOrderBy, which must be a comma-separated list of this table's
  ''' column names. Each name may be bracketed and followed by ASC or DESC.
  ''' </summary>
  Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtxLicenseServer
    GetDataTableSort = Nothing
    Try
      ' One sort item is optional whitespace, an optional "[", one of the three column names, an
      ' optional "]", and then an optional ASC or DESC. IgnoreCase lets "licenseserverdate desc"
      ' pass as well.
      Const strSortItem As String = "\s*\[?(LicenseServerKey|LicenseServerValue|LicenseServerDate)\]?(\s+(ASC|DESC))?\s*"
      ' The anchors require the whole string to be one item or several items separated by commas.
      ' "LicenseServerDate DESC, [LicenseServerKey]" passes, while "LicenseServerDate DESC, Other"
      ' fails. Nothing becomes "", which fails because at least one item is required.
      If Not Regex.IsMatch(If(strOrderBy, ""), "^" & strSortItem & "(," & strSortItem & ")*$", RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
      ' The sort text is appended verbatim. Only text that passed the pattern above reaches the
      ' query, so the whitelist must change if a column is added.
      Dim strSQL = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] ORDER BY " & strOrderBy
      Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableSort = New clsDtxLicenseServer
            sdaAdapter.Fill(GetDataTableSort)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log exception
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
    End Try
  End Function

End Class
