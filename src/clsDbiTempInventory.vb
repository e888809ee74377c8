' Provides shared data-access routines for the [iTempInventory] table. Each routine builds a
' parameterized SQL statement, runs it through ADO.NET and wraps any failure other than a thread
' abort in an ApplicationException that names the method and table. Inserts and updates come in
' three forms: one opens and closes its own connection from
' ApplicationVariables.gConnectionString, one runs on an open connection the caller owns, and one
' also enlists in the caller's transaction. Inserts either let the database assign TempInventoryID
' and read it back with SELECT @@Identity on the same connection, or take the key explicitly. The
' ParamArray routines turn each SqlParameter name into a column name, so a parameter named
' @InventoryID targets the [InventoryID] column.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempInventory

#Region " Insert Methods "

  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  ''' <returns>A Int64 value.</returns>
  Friend Shared Function Insert(ByVal lngInventoryID As System.Int64, ByVal blnTempInventorySelected As System.Boolean) As System.Int64

    Dim strSQL As String

    Try

      ' TempInventoryID is left out of the column list so the database supplies it, and the
      ' generated value is read back by the second command below.
      strSQL = "INSERT INTO [iTempInventory] ([InventoryID], [TempInventorySelected]) VALUES (@InventoryID, @TempInventorySelected)"

      ' The connection is created, opened and disposed within this call, so the insert and the
      ' identity query share one session and nothing stays open afterwards.
      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)
          ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
          ccCmd.ExecuteNonQuery()
        End Using

        ' @@Identity is tracked per connection, so this query must run on the same open connection
        ' as the INSERT and after it. On a freshly opened connection it would not see the new key.
        Using ccCmd As New SqlCommand("SELECT @@Identity", ccConn)
          ' SQL Server returns @@Identity as a numeric value, which arrives as a Decimal and is
          ' narrowed to Int64 by CLng. If no identity value was produced, the scalar is DBNull and
          ' the conversion throws, which reaches the caller as the wrapped ApplicationException.
          Insert = CLng(ccCmd.ExecuteScalar())
        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      ' A thread abort is rethrown unchanged, ahead of the general handler, so it is never turned
      ' into an ApplicationException.
      Throw

    Catch thrException As Exception

      ' Every other failure, such as a connection, constraint or conversion error, is wrapped with
      ' the method and table name. The original exception stays available as InnerException.
      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try
  End Function
  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Insert(ByVal lngTempInventoryID As System.Int64, ByVal lngInventoryID As System.Int64, ByVal blnTempInventorySelected As System.Boolean)

    Dim strSQL As String

    Try

      ' This form writes the key explicitly and returns nothing, because the caller already holds
      ' the TempInventoryID. A duplicate or otherwise rejected key fails on the server and
      ' surfaces as the wrapped exception.
      strSQL = "INSERT INTO [iTempInventory] ([TempInventoryID], [InventoryID], [TempInventorySelected]) VALUES (@TempInventoryID, @InventoryID, @TempInventorySelected)"

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)
          ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
          ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
          ccCmd.ExecuteNonQuery()
        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try
  End Sub
  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  ''' <returns>A Int64 value.</returns>
  Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                ByVal lngInventoryID As System.Int64, _
                                ByVal blnTempInventorySelected As System.Boolean) As System.Int64

    Dim strSQL As String

    Try

      strSQL = "INSERT INTO [iTempInventory] ([InventoryID], [TempInventorySelected]) VALUES (@InventoryID, @TempInventorySelected)"

      ' The caller owns scConnection. It must already be open, and this method neither opens,
      ' closes nor disposes it, so the connection stays usable for the caller's next commands.
      Using ccCmd As New SqlCommand(strSQL, scConnection)
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

      ' Running on scConnection, the same session as the INSERT just executed, is what lets
      ' @@Identity report the key that insert produced.
      Using ccCmd As New SqlCommand("SELECT @@Identity", scConnection)
        Insert = CLng(ccCmd.ExecuteScalar())
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Function
  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                           ByVal lngTempInventoryID As System.Int64, _
                           ByVal lngInventoryID As System.Int64, _
                           ByVal blnTempInventorySelected As System.Boolean)

    Try

      Dim strSQL As String = "INSERT INTO [iTempInventory] ([TempInventoryID], [InventoryID], [TempInventorySelected]) VALUES (@TempInventoryID, @InventoryID, @TempInventorySelected)"

      ' Only the command is disposed here; scConnection is left open for the caller.
      Using ccCmd As New SqlCommand(strSQL, scConnection)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub
  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="stTransaction">SqlTransaction that provides transaction context.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  ''' <returns>A Int64 value.</returns>
  Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                ByVal stTransaction As SqlTransaction, _
                                ByVal lngInventoryID As System.Int64, _
                                ByVal blnTempInventorySelected As System.Boolean) As System.Int64

    Dim strSQL As String

    Try

      strSQL = "INSERT INTO [iTempInventory] ([InventoryID], [TempInventorySelected]) VALUES (@InventoryID, @TempInventorySelected)"

      ' The command must carry stTransaction when the connection has a pending local transaction,
      ' because ADO.NET refuses to run a command on such a connection without it. Enlisting also
      ' makes this insert commit or roll back together with the caller's other work.
      Using ccCmd As New SqlCommand(strSQL, scConnection, stTransaction)
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

      ' The identity query joins the same transaction for the same reason. The key it returns
      ' names a row that no longer exists if the caller later rolls back.
      Using ccCmd As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
        Insert = CLng(ccCmd.ExecuteScalar())
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Function
  ''' <summary>
  ''' Inserts a record into the "iTempInventory" table.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="stTransaction">SqlTransaction that provides transaction context.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal lngTempInventoryID As System.Int64, _
                           ByVal lngInventoryID As System.Int64, _
                           ByVal blnTempInventorySelected As System.Boolean)

    Try

      Dim strSQL As String = "INSERT INTO [iTempInventory] ([TempInventoryID], [InventoryID], [TempInventorySelected]) VALUES (@TempInventoryID, @InventoryID, @TempInventorySelected)"

      ' Enlisted in the caller's transaction, so this explicit-key insert becomes permanent only
      ' when the caller commits.
      Using ccCmd As New SqlCommand(strSQL, scConnection, stTransaction)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Insert: Error inserting record to table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub

#End Region

#Region " Update Methods "

  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Update(ByVal lngTempInventoryID As System.Int64, ByVal lngInventoryID As System.Int64, ByVal blnTempInventorySelected As System.Boolean)

    Dim strSQL As String

    Try

      ' The key appears only in the WHERE clause, and both other columns are always overwritten. A
      ' TempInventoryID that matches no row changes nothing and raises no error, because the
      ' affected-row count from ExecuteNonQuery is ignored.
      strSQL = "UPDATE [iTempInventory] SET [InventoryID] = @InventoryID, [TempInventorySelected] = @TempInventorySelected WHERE [TempInventoryID] = @TempInventoryID"

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)
          ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
          ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
          ccCmd.ExecuteNonQuery()
        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try
  End Sub
  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="aspParams">Array of SqlParameters.</param>
  Friend Shared Sub Update(ByVal lngTempInventoryID As System.Int64, ByVal ParamArray aspParams() As SqlParameter)

    Dim alsParamNames As New List(Of String)
    Dim strSQL As String

    Try

      ' Each parameter name becomes the column it sets: @InventoryID yields "[InventoryID] =
      ' @InventoryID", and TrimStart strips only the leading '@'. Names are checked before any
      ' connection is opened, so a name without '@' fails without touching the database.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          alsParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' With parameters @InventoryID and @TempInventorySelected, the statement becomes UPDATE
      ' [iTempInventory] SET [InventoryID] = @InventoryID, [TempInventorySelected] =
      ' @TempInventorySelected WHERE [TempInventoryID] = @TempInventoryID. An empty ParamArray
      ' leaves the SET list empty and the server rejects the statement, so callers must pass at
      ' least one parameter.
      strSQL = "UPDATE [iTempInventory] SET " & String.Join(", ", alsParamNames.ToArray()) & " WHERE [TempInventoryID] = @TempInventoryID"

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)
          ' The key parameter is added separately from the caller's list. Each caller parameter
          ' keeps its own type and value, and its name matches its SET entry because both come
          ' from the same ParameterName.
          ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
          ccCmd.Parameters.AddRange(aspParams)
          ccCmd.ExecuteNonQuery()
        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try
  End Sub
  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                      ByVal lngTempInventoryID As System.Int64, _
                      ByVal lngInventoryID As System.Int64, _
                      ByVal blnTempInventorySelected As System.Boolean)

    Try

      ' Same statement as the self-connecting overload, run on the caller's already open
      ' connection, which is left open afterwards.
      Dim strSQL As String = "UPDATE [iTempInventory] SET [InventoryID] = @InventoryID, [TempInventorySelected] = @TempInventorySelected WHERE [TempInventoryID] = @TempInventoryID"

      Using ccCmd As New SqlCommand(strSQL, scConnection)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub
  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="aspParams">Array of SqlParameters.</param>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                      ByVal lngTempInventoryID As System.Int64, _
                      ByVal ParamArray aspParams() As SqlParameter)

    Dim alsParamNames As New List(Of String)
    Dim strSQL As String

    Try

      ' Builds the SET list the same way as the self-connecting ParamArray Update. A bad name is
      ' rejected before any command is created on scConnection.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          alsParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      strSQL = "UPDATE [iTempInventory] SET " & String.Join(", ", alsParamNames.ToArray()) & " WHERE [TempInventoryID] = @TempInventoryID"

      ' Runs on the caller's open connection without a transaction, so it fails if that connection
      ' has a pending local transaction; the transaction overload below covers that case.
      Using ccCmd As New SqlCommand(strSQL, scConnection)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.AddRange(aspParams)
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub
  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="stTransaction">SqlTransaction that provides transaction context.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="lngInventoryID">[InventoryID] value.</param>
  ''' <param name="blnTempInventorySelected">[TempInventorySelected] value.</param>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                      ByVal stTransaction As SqlTransaction, _
                      ByVal lngTempInventoryID As System.Int64, _
                      ByVal lngInventoryID As System.Int64, _
                      ByVal blnTempInventorySelected As System.Boolean)

    Try

      ' Enlisting in stTransaction makes the overwrite of both columns part of the caller's unit
      ' of work, undone if the caller rolls back.
      Dim strSQL As String = "UPDATE [iTempInventory] SET [InventoryID] = @InventoryID, [TempInventorySelected] = @TempInventorySelected WHERE [TempInventoryID] = @TempInventoryID"

      Using ccCmd As New SqlCommand(strSQL, scConnection, stTransaction)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        ccCmd.Parameters.Add("@TempInventorySelected", SqlDbType.Bit).Value = blnTempInventorySelected
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub
  ''' <summary>
  ''' Updates the record in the "iTempInventory" table for a given [TempInventoryID] key.
  ''' </summary>
  ''' <param name="scConnection">SqlConnection that provides connection to database.</param>
  ''' <param name="stTransaction">SqlTransaction that provides transaction context.</param>
  ''' <param name="lngTempInventoryID">[TempInventoryID] value.</param>
  ''' <param name="aspParams">Array of SqlParameters.</param>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                      ByVal stTransaction As SqlTransaction, _
                      ByVal lngTempInventoryID As System.Int64, _
                      ByVal ParamArray aspParams() As SqlParameter)

    Dim alsParamNames As New List(Of String)
    Dim strSQL As String

    Try

      ' Name validation and SET-list building match the other ParamArray Update overloads, so the
      ' same at-least-one-parameter rule applies.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          alsParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      strSQL = "UPDATE [iTempInventory] SET " & String.Join(", ", alsParamNames.ToArray()) & " WHERE [TempInventoryID] = @TempInventoryID"

      ' Enlisted in stTransaction, so the partial update is rolled back together with the caller's
      ' other commands if the transaction is not committed.
      Using ccCmd As New SqlCommand(strSQL, scConnection, stTransaction)
        ccCmd.Parameters.Add("@TempInventoryID", SqlDbType.BigInt).Value = lngTempInventoryID
        ccCmd.Parameters.AddRange(aspParams)
        ccCmd.ExecuteNonQuery()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.Update: Error updating record in table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Sub

#End Region

#Region " Get Data Row Methods "

  ''' <summary>
  ''' Returns the first DataRow object of the table.
  ''' </summary>
  ''' <returns>A clsDriTempInventory object.</returns>
  Friend Shared Function GetDataRow() As clsDbiTempInventory.clsDriTempInventory

    Dim strSQL As String

    Try

      ' There is no WHERE or ORDER BY, so every row is fetched and which row counts as first
      ' depends on the order the server returns them.
      strSQL = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)

          Using ccAdt As New SqlDataAdapter(ccCmd)

            ' The cast to clsDriTempInventory below relies on filling the typed
            ' clsDtiTempInventory table rather than a plain DataTable.
            Using dtTable As New clsDtiTempInventory()

              ccAdt.Fill(dtTable)

              ' When the table is empty, the function value is never assigned, so Nothing is
              ' returned and callers must check for it.
              If dtTable.Rows.Count > 0 Then GetDataRow = CType(dtTable.Rows(0), clsDbiTempInventory.clsDriTempInventory)

            End Using

          End Using

        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Function
  ''' <summary>
  ''' Returns a DataRow object for the specified filter criteria.
  ''' </summary>
  ''' <param name="aspParams">Array of SqlParameters.</param>
  ''' <returns>A clsDriTempInventory object.</returns>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiTempInventory.clsDriTempInventory

    Dim alsParams As New List(Of String)
    Dim strSQL As String

    Try

      strSQL = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

      ' Filters are equality tests joined with AND. For example, @InventoryID = 7 with
      ' @TempInventorySelected = True gives WHERE [InventoryID] = @InventoryID AND
      ' [TempInventorySelected] = @TempInventorySelected. Trim removes '@' from both ends of each
      ' name.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          alsParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' With no parameters, no WHERE clause is added, and the result is the same as from the
      ' parameterless GetDataRow.
      If alsParams.Count > 0 Then strSQL &= " WHERE " & Join(alsParams.ToArray(), " AND ")

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)

          ' Parameters are attached after the text is built. Every placeholder in the text has a
          ' matching parameter because both come from the same ParameterName.
          ccCmd.Parameters.AddRange(aspParams)

          Using ccAdt As New SqlDataAdapter(ccCmd)

            Using dtTable As New clsDtiTempInventory()

              ccAdt.Fill(dtTable)

              ' Only the first matching row is returned, even if the filter matches several; if
              ' none match, Nothing is returned.
              If dtTable.Rows.Count > 0 Then GetDataRow = CType(dtTable.Rows(0), clsDbiTempInventory.clsDriTempInventory)

            End Using

          End Using

        End Using

        ccConn.Close()
      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Function
  ''' <summary>
  ''' Returns a DataRow object for the specified filter criteria.
  ''' </summary>
  ''' <param name="aspParams">Array of SqlParameters.</param>
  ''' <returns>A clsDriTempInventory object.</returns>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiTempInventory.clsDriTempInventory

    Dim alsParams As New List(Of String)
    Dim strSQL As String

    Try

      strSQL = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

      ' The test depends on the runtime type of each parameter's Value, not on the column. A
      ' String value such as "12%" gives [InventoryID] LIKE @InventoryID, so % and _ act as
      ' wildcards the caller must supply, while an Int64 or Boolean value gives an exact = test.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is String Then
          alsParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alsParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' Conditions are joined with AND, so a row must satisfy every LIKE and equality test. With
      ' no parameters, the query reads the whole table.
      If alsParams.Count > 0 Then strSQL &= " WHERE " & Join(alsParams.ToArray(), " AND ")

      Using ccConn As New SqlConnection(ApplicationVariables.gConnectionString)

        ccConn.Open()

        Using ccCmd As New SqlCommand(strSQL, ccConn)

          ccCmd.Parameters.AddRange(aspParams)

          Using ccAdt As New SqlDataAdapter(ccCmd)

            Using dtTable As New clsDtiTempInventory()

              ccAdt.Fill(dtTable)

              ' As in GetDataRow, the first row in server order is returned, or Nothing when no
              ' row matches.
              If dtTable.Rows.Count > 0 Then GetDataRowLike = CType(dtTable.Rows(0), clsDbiTempInventory.clsDriTempInventory)

            End Using

          End Using

        End Using

        ccConn.Close()

      End Using

    Catch thrThreadAbort As System.Threading.ThreadAbortException

      Throw

    Catch thrException As Exception

      Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & thrException.Message, thrException)

    End Try

  End Function

#End Region

End Class
