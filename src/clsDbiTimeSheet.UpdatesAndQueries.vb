Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiTimeSheet

#Region "Methods - Update"

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="dtTimeSheetDate">A value for the 'TimeSheetDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decContactID">A value for the 'ContactID' column. Set to NULL to set the default value.</param>
  ''' <param name="decJobID">A value for the 'JobID' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTaskID">A value for the 'TaskID' column. Set to NULL to set the default value.</param>
  ''' <param name="dtTimeSheetStartDate">A value for the 'TimeSheetStartDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decItemID">A value for the 'ItemID' column. Set to NULL to set the default value.</param>
  ''' <param name="strTimeSheetSerial">A value for the 'TimeSheetSerial' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTimeSheetActionID">A value for the 'TimeSheetActionID' column. Set to NULL to set the default value.</param>
  Friend Shared Sub Update( _
        ByVal guidTimeSheetID As Guid, _
        ByVal dtTimeSheetDate As Date?, _
        ByVal decContactID As Decimal?, _
        ByVal decJobID As Decimal?, _
        ByVal guidTaskID As Guid?, _
        ByVal dtTimeSheetStartDate As Date?, _
        ByVal decItemID As Decimal?, _
        ByVal strTimeSheetSerial As String, _
        ByVal guidTimeSheetActionID As Guid? _
    )

    ' Every call overwrites all eight columns. A value left as Nothing is not skipped: it writes
    ' NULL into that column. To change only some columns, use the ParamArray overload.
    Const cstrSql As String = "UPDATE [iTimeSheet] SET [TimeSheetDate] = @TimeSheetDate, [ContactID] = @ContactID, [JobID] = @JobID, [TaskID] = @TaskID, [TimeSheetStartDate] = @TimeSheetStartDate, [ItemID] = @ItemID, [TimeSheetSerial] = @TimeSheetSerial, [TimeSheetActionID] = @TimeSheetActionID WHERE [TimeSheetID] = @TimeSheetID"
    Try
      ' This overload opens its own connection from gConnectionString, so the update runs outside
      ' any transaction the caller holds on another connection.
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(cstrSql, scConnection)

          scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID

          ' A missing value goes in as DBNull.Value, which stores NULL. It does not fall back to a
          ' column default, because the column is named explicitly in the SET list.
          If dtTimeSheetDate.HasValue = False Then
            scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
          Else
            ' The parameter is typed DateTime, so a Date before the SQL datetime minimum, such as
            ' Date.MinValue, fails when the command executes, not here.
            scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
          End If
          If decContactID.HasValue = False Then
            scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
          End If
          If decJobID.HasValue = False Then
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
          End If
          If guidTaskID.HasValue = False Then
            scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
          End If
          If dtTimeSheetStartDate.HasValue = False Then
            scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
          End If
          If decItemID.HasValue = False Then
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
          End If
          ' Only Nothing becomes NULL. An empty string is stored as an empty string.
          If strTimeSheetSerial Is Nothing Then
            scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
          End If
          If guidTimeSheetActionID.HasValue = False Then
            scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
          End If

          ' The affected-row count is discarded. A TimeSheetID that matches no row updates nothing
          ' and raises no error.
          scCommand.ExecuteNonQuery()

        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' The abort is rethrown unchanged so it is not wrapped in the ApplicationException below and
      ' callers still see the abort type.
      Throw
    Catch ex As Exception
      ' Every other failure, including the missing-'@' check, comes out as ApplicationException
      ' with the original kept as InnerException.
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="aspParams">An array of parameters that assign values to the non-PK columns that will have new values assigned on update. The columns must be in the same sequence as the database table.</param>
  Friend Shared Sub Update(ByVal guidTimeSheetID As Guid, ByVal ParamArray aspParams() As SqlParameter)
    Dim aSets As New List(Of String)
    Try
      'Build the parameterised SQL command
      For Each oSqlParam As SqlParameter In aspParams
        ' This check runs before any connection is opened, so a badly named parameter fails
        ' without a round trip to the server.
        If oSqlParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oSqlParam.ParameterName)
        ' The column name is the parameter name without its leading '@'. For example, "@JobID"
        ' gives "[JobID] = @JobID". Only the value travels as a parameter; the name goes into the
        ' SQL text, so each name must be a column of iTimeSheet.
        aSets.Add("[" & oSqlParam.ParameterName.TrimStart("@"c) & "] = " & oSqlParam.ParameterName)
      Next
      ' SET entries follow the order of the array. An empty array leaves the SET list empty, so
      ' the server rejects the statement and the error surfaces as ApplicationException.
      Dim strSql As String = "UPDATE [iTimeSheet] SET " & String.Join(", ", aSets.ToArray) & " WHERE [TimeSheetID] = @TimeSheetID"

      'Execute the UPDATE command
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          ' @TimeSheetID is added here for the WHERE clause. A caller parameter with the same name
          ' would make the name appear twice in the collection.
          scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
          ' The caller's SqlParameter objects are attached to this command. A SqlParameter can
          ' belong to only one parameter collection at a time.
          scCommand.Parameters.AddRange(aspParams)
          ' As in the fixed overload, zero matched rows is not reported.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="scConnection">An existing connection to the database.</param>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="dtTimeSheetDate">A value for the 'TimeSheetDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decContactID">A value for the 'ContactID' column. Set to NULL to set the default value.</param>
  ''' <param name="decJobID">A value for the 'JobID' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTaskID">A value for the 'TaskID' column. Set to NULL to set the default value.</param>
  ''' <param name="dtTimeSheetStartDate">A value for the 'TimeSheetStartDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decItemID">A value for the 'ItemID' column. Set to NULL to set the default value.</param>
  ''' <param name="strTimeSheetSerial">A value for the 'TimeSheetSerial' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTimeSheetActionID">A value for the 'TimeSheetActionID' column. Set to NULL to set the default value.</param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidTimeSheetID As Guid, _
        ByVal dtTimeSheetDate As Date?, _
        ByVal decContactID As Decimal?, _
        ByVal decJobID As Decimal?, _
        ByVal guidTaskID As Guid?, _
        ByVal dtTimeSheetStartDate As Date?, _
        ByVal decItemID As Decimal?, _
        ByVal strTimeSheetSerial As String, _
        ByVal guidTimeSheetActionID As Guid? _
    )

    ' Same full-row overwrite as the first overload, but on the caller's connection.
    Const cstrSql As String = "UPDATE [iTimeSheet] SET [TimeSheetDate] = @TimeSheetDate, [ContactID] = @ContactID, [JobID] = @JobID, [TaskID] = @TaskID, [TimeSheetStartDate] = @TimeSheetStartDate, [ItemID] = @ItemID, [TimeSheetSerial] = @TimeSheetSerial, [TimeSheetActionID] = @TimeSheetActionID WHERE [TimeSheetID] = @TimeSheetID"
    Try
      ' The caller owns scConnection. It must already be open and is left open here. If the
      ' connection has a pending local transaction, use the transaction overload, because
      ' SqlClient throws InvalidOperationException for a command without it.
      Using scCommand As New SqlCommand(cstrSql, scConnection)

        scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
        If dtTimeSheetDate.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
        End If
        If decContactID.HasValue = False Then
          scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
        End If
        If decJobID.HasValue = False Then
          scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If guidTaskID.HasValue = False Then
          scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
        End If
        If dtTimeSheetStartDate.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
        End If
        If decItemID.HasValue = False Then
          scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If strTimeSheetSerial Is Nothing Then
          scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
        End If
        If guidTimeSheetActionID.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
        End If

        ' The affected-row count is discarded, so a missing TimeSheetID goes unnoticed.
        scCommand.ExecuteNonQuery()

      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="scConnection">An existing connection to the database.</param>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="aspParams">An array of parameters that assign values to the non-PK columns that will have new values assigned on update. The columns must be in the same sequence as the database table.</param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidTimeSheetID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )
    Dim aSets As New List(Of String)
    Try
      'Build the parameterised SQL command
      For Each oSqlParam As SqlParameter In aspParams
        ' A name without '@' is rejected before the SQL is built.
        If oSqlParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oSqlParam.ParameterName)
        aSets.Add("[" & oSqlParam.ParameterName.TrimStart("@"c) & "] = " & oSqlParam.ParameterName)
      Next
      ' An empty parameter array produces "SET  WHERE", which the server rejects.
      Dim strSql As String = "UPDATE [iTimeSheet] SET " & String.Join(", ", aSets.ToArray) & " WHERE [TimeSheetID] = @TimeSheetID"

      'Execute the UPDATE command
      Using scCommand As New SqlCommand(strSql, scConnection)
        ' The caller's connection stays open after this method returns. Only the command is
        ' disposed.
        scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="scConnection">An existing connection to the database.</param>
  ''' <param name="stTransaction">An existing transaction related to the specified Connection.</param>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="dtTimeSheetDate">A value for the 'TimeSheetDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decContactID">A value for the 'ContactID' column. Set to NULL to set the default value.</param>
  ''' <param name="decJobID">A value for the 'JobID' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTaskID">A value for the 'TaskID' column. Set to NULL to set the default value.</param>
  ''' <param name="dtTimeSheetStartDate">A value for the 'TimeSheetStartDate' column. Set to NULL to set the default value.</param>
  ''' <param name="decItemID">A value for the 'ItemID' column. Set to NULL to set the default value.</param>
  ''' <param name="strTimeSheetSerial">A value for the 'TimeSheetSerial' column. Set to NULL to set the default value.</param>
  ''' <param name="guidTimeSheetActionID">A value for the 'TimeSheetActionID' column. Set to NULL to set the default value.</param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidTimeSheetID As Guid, _
        ByVal dtTimeSheetDate As Date?, _
        ByVal decContactID As Decimal?, _
        ByVal decJobID As Decimal?, _
        ByVal guidTaskID As Guid?, _
        ByVal dtTimeSheetStartDate As Date?, _
        ByVal decItemID As Decimal?, _
        ByVal strTimeSheetSerial As String, _
        ByVal guidTimeSheetActionID As Guid? _
    )

    ' Same full-row overwrite, enlisted in the caller's transaction.
    Const cstrSql As String = "UPDATE [iTimeSheet] SET [TimeSheetDate] = @TimeSheetDate, [ContactID] = @ContactID, [JobID] = @JobID, [TaskID] = @TaskID, [TimeSheetStartDate] = @TimeSheetStartDate, [ItemID] = @ItemID, [TimeSheetSerial] = @TimeSheetSerial, [TimeSheetActionID] = @TimeSheetActionID WHERE [TimeSheetID] = @TimeSheetID"
    Try
      ' stTransaction must have been started on scConnection. The update commits or rolls back
      ' with it, and this method never commits.
      Using scCommand As New SqlCommand(cstrSql, scConnection, stTransaction)
        scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
        If dtTimeSheetDate.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
        End If
        If decContactID.HasValue = False Then
          scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
        End If
        If decJobID.HasValue = False Then
          scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If guidTaskID.HasValue = False Then
          scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
        End If
        If dtTimeSheetStartDate.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
        End If
        If decItemID.HasValue = False Then
          scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If strTimeSheetSerial Is Nothing Then
          scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
        End If
        If guidTimeSheetActionID.HasValue = False Then
          scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
        End If

        scCommand.ExecuteNonQuery()

      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates the database with current details stored in a clsDriTimeSheet object.
  ''' </summary>
  ''' <param name="scConnection">An existing connection to the database.</param>
  ''' <param name="stTransaction">An existing transaction related to the specified Connection.</param>
  ''' <param name="guidTimeSheetID">The primary key value of the record targeted for an update.</param>
  ''' <param name="aspParams">An array of parameters that assign values to the non-PK columns that will have new values assigned on update. The columns must be in the same sequence as the database table.</param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidTimeSheetID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )
    Dim aSets As New List(Of String)
    Try
      'Build the parameterised SQL command
      For Each oSqlParam As SqlParameter In aspParams
        If oSqlParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oSqlParam.ParameterName)
        ' The column name is taken from the parameter name, so it must match an iTimeSheet column
        ' exactly.
        aSets.Add("[" & oSqlParam.ParameterName.TrimStart("@"c) & "] = " & oSqlParam.ParameterName)
      Next
      ' SET entries keep the array order. An empty array yields an invalid statement.
      Dim strSql As String = "UPDATE [iTimeSheet] SET " & String.Join(", ", aSets.ToArray) & " WHERE [TimeSheetID] = @TimeSheetID"

      'Execute the UPDATE command
      Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
        scCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
        ' The parameters join a command bound to the caller's transaction, so their values are
        ' written only if that transaction commits.
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.Update: Error updating record in table ""iTimeSheet"": " & ex.Message, ex)
    End Try
  End Sub

#End Region

#Region "Methods - Get Specific rows"
  ''' <summary>
  ''' Get data row.
  ''' </summary>
  ''' <returns>A clsDriTimeSheet object populated with data from the corresponding record.</returns>
  Friend Shared Function GetDataRow() As clsDriTimeSheet
    Dim driData As clsDriTimeSheet = Nothing
    ' There is no WHERE and no ORDER BY, so the returned row is whichever one the server sends
    ' first. Which row that is is not fixed.
    Const cstrSql As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"
    Try
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(cstrSql, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtiData As New clsDtiTimeSheet
              ' All rows are loaded into the table even though only the first is kept.
              sdaAdapter.Fill(dtiData)
              ' This returns Nothing when the table is empty. The cast relies on clsDtiTimeSheet
              ' creating clsDriTimeSheet rows; a different row type throws InvalidCastException,
              ' which is wrapped below.
              If dtiData.Rows.Count > 0 Then driData = DirectCast(dtiData.Rows(0), clsDriTimeSheet)
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' A null result means no row, not an error. Errors always arrive as ApplicationException.
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    'Return the clsDriTimeSheet object
    Return driData
  End Function

  ''' <summary>
  ''' Get data row.
  ''' </summary>
  ''' <param name="aspParams">An array of parameters that form the WHERE clause of the SELECT statment. For equality, the column name and parameter name must match. Otherwise specify the column name in square brackets.</param>
  ''' <returns>A clsDriTimeSheet object populated with data from the corresponding record.</returns>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriTimeSheet
    Dim driData As clsDriTimeSheet = Nothing

    Try
      'Build the parameterised SQL command
      Dim asWheres As New List(Of String)
      For Each oSqlParam As SqlParameter In aspParams
        ' Each parameter becomes one equality condition, and the conditions are ANDed together.
        If oSqlParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oSqlParam.ParameterName)
        ' A parameter whose value is DBNull gives "[col] = @col". Under the default ANSI_NULLS
        ' setting this matches no row, so NULL columns cannot be found this way.
        asWheres.Add("[" & oSqlParam.ParameterName.Trim("@"c) & "] = " & oSqlParam.ParameterName)
      Next
      Dim strSql As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"
      ' With no parameters the WHERE clause is left out, and the call behaves like the
      ' parameterless GetDataRow.
      If asWheres.Count > 0 Then strSql &= " WHERE " & Join(asWheres.ToArray, " AND ")

      'Execute the SELECT command
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          ' Without ORDER BY, "first" among several matches is not fixed. The result is Nothing
          ' when nothing matches.
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtiData As New clsDtiTimeSheet
              sdaAdapter.Fill(dtiData)
              ' Only the first matching row is kept. The rest are loaded and dropped.
              If dtiData.Rows.Count > 0 Then driData = DirectCast(dtiData.Rows(0), clsDriTimeSheet)
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    'Return the clsDriTimeSheet object
    Return driData
  End Function

  ''' <summary>
  ''' Get data row.
  ''' </summary>
  ''' <param name="aspParams">An array of parameters that form the WHERE clause of the SELECT statment. Equality uses the LIKE operator. For all other cases, the column name and parameter name must match. Otherwise specify the column name in square brackets.</param>
  ''' <returns>A clsDriTimeSheet object populated with data from the corresponding record.</returns>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriTimeSheet
    Dim driData As clsDriTimeSheet = Nothing

    Try
      'Build the parameterised SQL command
      Dim asWheres As New List(Of String)
      For Each oSqlParam As SqlParameter In aspParams
        If oSqlParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oSqlParam.ParameterName)
        ' The choice between LIKE and = depends on the runtime type of Value, not on SqlDbType. A
        ' DBNull or Nothing value falls to the = branch.
        If TypeOf (oSqlParam.Value) Is String Then
          ' The caller supplies any wildcards. For example, "AB%" matches serials starting with
          ' AB. A string without % or _ behaves like equality, and literal % or _ in the value act
          ' as wildcards.
          asWheres.Add("[" & oSqlParam.ParameterName.Trim("@"c) & "] LIKE " & oSqlParam.ParameterName)
        Else
          ' Non-string values such as Guid, Decimal and Date compare with =. A DBNull value here
          ' matches no row.
          asWheres.Add("[" & oSqlParam.ParameterName.Trim("@"c) & "] = " & oSqlParam.ParameterName)
        End If
      Next
      Dim strSql As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"
      ' The conditions are ANDed together. An empty array returns the first row of the whole
      ' table.
      If asWheres.Count > 0 Then strSql &= " WHERE " & Join(asWheres.ToArray, " AND ")

      'Execute the SELECT command
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtiData As New clsDtiTimeSheet
              sdaAdapter.Fill(dtiData)
              ' This returns Nothing when nothing matches. Row order is not fixed, so a broad
              ' pattern may return any of the matches.
              If dtiData.Rows.Count > 0 Then driData = DirectCast(dtiData.Rows(0), clsDriTimeSheet)
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
    End Try

    'Return the clsDriTimeSheet object
    Return driData
  End Function

#End Region

#Region "Methods - Get DataTables"

#End Region

End Class
