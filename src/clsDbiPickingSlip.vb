' Reads and writes rows of the iPickingSlip SQL Server table through Shared ADO.NET methods that
' keep no state between calls. Each overload family comes in up to three connection styles: one
' opens and disposes its own connection from ApplicationVariables.gConnectionString, one runs on a
' connection the caller has already opened, and one also enlists a caller's SqlTransaction.
' Inserts either let the database generate the key and read it back with SELECT @@Identity, or
' write a key the caller supplies. Updates rewrite all four data columns, or only the columns
' named by caller-built SqlParameters. GetDataRow loads rows into the typed table and hands back
' the first one, or Nothing.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPickingSlip

  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" in the database with a new, auto-incremented Primary Key.
  ''' </summary>
  ''' <returns>Generated Primary Key</returns>
  Friend Shared Function Insert( _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String) _
     As Long

    Dim strSQL As String
    Dim lngPrimaryKey As Long

    ' Every method here uses the same Try shape: ThreadAbortException is rethrown unchanged, and
    ' any other failure is wrapped in an ApplicationException whose message names the method and
    ' table. The inner exception is kept for the details.
    Try
      strSQL = "INSERT INTO [iPickingSlip] ([PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      ' This overload owns its connection, so the INSERT and the identity read share one session
      ' and the connection is disposed at the end of the Using block, even on error.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' SqlDbType.DateTime is SQL Server's datetime type, whose range starts in 1753, so
          ' Date.MinValue or any earlier date is rejected by the server and arrives as the wrapped
          ' ApplicationException.
          scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
          ' NVarChar parameters are added without a size, so SqlClient takes the size from the
          ' value. A Nothing string is assigned as-is and is not converted to DBNull.Value here.
          scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
          scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
          scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
          ' The key column is left out of the column list, so the database supplies PickingSlipID
          ' and the next command has to fetch it.
          scCommand.ExecuteNonQuery()
        End Using
        ' @@Identity holds the last identity value produced on this connection, so the query must
        ' run on the same open connection after the INSERT. Running it on a fresh connection would
        ' not return this row's key.
        Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
          ' ExecuteScalar returns the identity as a decimal object, and CLng narrows it to Long.
          ' If no identity value exists, DBNull comes back, CLng throws, and the Catch below wraps
          ' the error.
          lngPrimaryKey = CLng(scCommand.ExecuteScalar)
        End Using
        ' Close runs only on the success path. When an exception is thrown, the enclosing Using
        ' still disposes, and so closes, the connection.
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        ' Rethrowing ThreadAbortException as-is keeps it from being wrapped in
        ' ApplicationException by the general handler below.
        Throw
    Catch ex As Exception
      ' The original exception is passed as InnerException, so callers can still inspect the
      ' underlying SqlException.
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

    ' This is reached only when the Try completes, because every Catch path throws. The value is
    ' the key read back by the @@Identity query.
    Return lngPrimaryKey

  End Function
  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" using the supplied values, including Primary Key columns
  ''' </summary>
  Friend Shared Sub Insert( _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Dim strSQL As String

    Try
      ' PickingSlipID is written from the caller's value, so the caller is responsible for
      ' choosing a key that does not clash. No key is read back, which is why this overload is a
      ' Sub.
      strSQL = "INSERT INTO [iPickingSlip] ([PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipID, @PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' BigInt matches the Long key parameter used throughout this class.
          scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
          scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
          scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
          scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
          scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" using the input Connection in the database with a new, auto-incremented Primary Key.
  ''' </summary>
  ''' <returns>Generated Primary Key</returns>
  Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String) _
     As Long

    Dim strSQL As String
    Dim lngPrimaryKey As Long

    Try
      strSQL = "INSERT INTO [iPickingSlip] ([PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      ' The caller must pass an already open connection. This method neither opens nor closes it,
      ' and the caller keeps ownership. If that connection has a pending local transaction,
      ' ADO.NET refuses a command that is not given the transaction; use the transaction overload
      ' instead.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using
      ' The identity read reuses the caller's connection, so any command the caller runs on it
      ' between calls could change what @@Identity reports. Here it runs immediately after the
      ' INSERT.
      Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
        lngPrimaryKey = CLng(scCommand.ExecuteScalar)
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

    Return lngPrimaryKey

  End Function
  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" in the database using the input Connection and the supplied values, including Primary Key columns.
  ''' </summary>
  Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Try
      Dim strSQL As String = "INSERT INTO [iPickingSlip] ([PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipID, @PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      ' As with the other caller-connection overloads, the connection must already be open and
      ' stays open after the call.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" using the input Connection and Transaction in the database with a new, auto-incremented Primary Key.
  ''' </summary>
  ''' <returns>Generated Primary Key</returns>
  Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String) _
     As Long

    Dim strSQL As String
    Dim lngPrimaryKey As Long

    Try
      strSQL = "INSERT INTO [iPickingSlip] ([PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      ' Passing stTransaction makes the INSERT part of the caller's transaction, so a later
      ' rollback by the caller undoes it. The transaction must belong to scConnection.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using
      ' The identity query is enlisted in the same transaction. Otherwise ADO.NET rejects a
      ' command on a connection that has a pending local transaction.
      Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
        lngPrimaryKey = CLng(scCommand.ExecuteScalar)
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

    Return lngPrimaryKey

  End Function
  ''' <summary>
  ''' Creates a new record in table "iPickingSlip" in the database using the input Connection and Transaction and the supplied values, including Primary Key columns.
  ''' </summary>
  Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Try
      Dim strSQL As String = "INSERT INTO [iPickingSlip] ([PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]) VALUES (@PickingSlipID, @PickingSlipDateTime, @PickingSlipTitle, @PickingSlipNote, @PickingSlipNo)"

      ' The explicit-key insert joins the caller's transaction, and commit or rollback stays with
      ' the caller.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Insert: Error inserting record to table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub

  ''' <summary>
  '''   Updates a record in table "iPickingSlip" in the database based on the Primary Key.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Dim strSQL As String

    Try
      ' All four data columns are overwritten. Callers wanting to change a single column must
      ' still pass the current values of the others, or use the ParamArray overload. If no row has
      ' this PickingSlipID, ExecuteNonQuery simply affects zero rows and no error is raised.
      strSQL = "UPDATE [iPickingSlip] SET [PickingSlipDateTime] = @PickingSlipDateTime, [PickingSlipTitle] = @PickingSlipTitle, [PickingSlipNote] = @PickingSlipNote, [PickingSlipNo] = @PickingSlipNo WHERE [PickingSlipID] = @PickingSlipID"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The parameter name must match the WHERE clause placeholder above, as with each
          ' parameter below.
          scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
          scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
          scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
          scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
          scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  '''   Updates a record in table "iPickingSlip" in the database based on the Primary Key.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal lngPickingSlipID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

    ' Each entry becomes one "column = @parameter" pair of the SET clause.
    Dim asParamList As New List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String

    Try
      ' A Nothing element in aspParams makes ParameterName throw here, and that error is wrapped
      ' by the Catch below.
      For Each spParam In aspParams
        ' The column name is derived from the parameter name, so the leading @ is required. The
        ' ApplicationException thrown here is itself caught and rewrapped by the general Catch, so
        ' its message arrives prefixed with the method name.
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Only the leading '@' is stripped to form the bracketed column name. For example, a
        ' parameter named @PickingSlipNote yields "[PickingSlipNote] = @PickingSlipNote".
        asParamList.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
      Next

      ' With @PickingSlipTitle and @PickingSlipNote passed, this builds "UPDATE [iPickingSlip] SET
      ' [PickingSlipTitle] = @PickingSlipTitle, [PickingSlipNote] = @PickingSlipNote WHERE
      ' [PickingSlipID] = @PickingSlipID". With no parameters the SET list is empty, and the
      ' server rejects the statement.
      strSQL = "UPDATE [iPickingSlip] SET " & String.Join(", ", asParamList.ToArray) & " WHERE [PickingSlipID] = @PickingSlipID"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The key parameter is added by the method itself. A caller parameter also named
          ' @PickingSlipID would appear twice and make the command fail.
          scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
          ' The caller's SqlParameter objects are added directly. A SqlParameter can belong to
          ' only one parameter collection at a time, so the same instances cannot be reused for
          ' another command while this one holds them.
          scCommand.Parameters.AddRange(aspParams)
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  ''' Updates a record in table "iPickingSlip" in the database based on the Primary Key using the input Connection.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Try
      Dim strSQL As String = "UPDATE [iPickingSlip] SET [PickingSlipDateTime] = @PickingSlipDateTime, [PickingSlipTitle] = @PickingSlipTitle, [PickingSlipNote] = @PickingSlipNote, [PickingSlipNo] = @PickingSlipNo WHERE [PickingSlipID] = @PickingSlipID"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  '''   Updates a record in table "iPickingSlip" in the database based on the Primary Key.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngPickingSlipID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

    ' This builds the same dynamic SET list as the own-connection ParamArray overload, but runs on
    ' the caller's open connection.
    Dim asParamList As New List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String

    Try
      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        asParamList.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
      Next

      strSQL = "UPDATE [iPickingSlip] SET " & String.Join(", ", asParamList.ToArray) & " WHERE [PickingSlipID] = @PickingSlipID"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        ' The caller's parameter objects join this command's collection. Their SqlDbType and
        ' Value, as set by the caller, decide what is sent for each column.
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  ''' Updates a record in table "iPickingSlip" in the database based on the Primary Key using the input Connection and Transaction.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngPickingSlipID As Long, _
    ByVal dtPickingSlipDateTime As Date, _
    ByVal strPickingSlipTitle As String, _
    ByVal strPickingSlipNote As String, _
    ByVal strPickingSlipNo As String)

    Try
      Dim strSQL As String = "UPDATE [iPickingSlip] SET [PickingSlipDateTime] = @PickingSlipDateTime, [PickingSlipTitle] = @PickingSlipTitle, [PickingSlipNote] = @PickingSlipNote, [PickingSlipNo] = @PickingSlipNo WHERE [PickingSlipID] = @PickingSlipID"

      ' The full-column update is enlisted in the caller's transaction, and the connection stays
      ' open afterwards.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        scCommand.Parameters.Add("@PickingSlipDateTime", SqlDbType.DateTime).Value = dtPickingSlipDateTime
        scCommand.Parameters.Add("@PickingSlipTitle", SqlDbType.NVarChar).Value = strPickingSlipTitle
        scCommand.Parameters.Add("@PickingSlipNote", SqlDbType.NVarChar).Value = strPickingSlipNote
        scCommand.Parameters.Add("@PickingSlipNo", SqlDbType.NVarChar).Value = strPickingSlipNo
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub
  ''' <summary>
  '''   Updates a record in table "iPickingSlip" in the database based on the Primary Key.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngPickingSlipID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

    Dim asParamList As New List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String

    Try
      ' The same '@' check and column mapping as the other ParamArray overloads apply, here inside
      ' the caller's transaction.
      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        asParamList.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
      Next

      ' The column list comes from parameter names, so a name that is not a column of iPickingSlip
      ' fails on the server and is wrapped below.
      strSQL = "UPDATE [iPickingSlip] SET " & String.Join(", ", asParamList.ToArray) & " WHERE [PickingSlipID] = @PickingSlipID"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
        ' The key parameter is added before the caller's parameters. The order does not matter to
        ' the server, because the parameters are matched by name.
        scCommand.Parameters.AddRange(aspParams)
        scCommand.ExecuteNonQuery()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.Update: Error updating record in table ""iPickingSlip"": " & ex.Message, ex)

    End Try

  End Sub

  ''' <summary>
  ''' Retrieves the first datarow from the table "iPickingSlip" from the database
  ''' </summary>
  ''' <returns>clsDriPickingSlip</returns>
  Friend Shared Function GetDataRow() _
   As clsDriPickingSlip

    ' Stays Nothing when the query returns no rows, which is what callers receive for an empty
    ' table.
    Dim driPickingSlip As clsDriPickingSlip = Nothing
    Dim strSQL As String

    Try
      ' There is no WHERE or ORDER BY clause, so every row is fetched and which one comes first is
      ' up to the server.
      strSQL = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          Using sdpAdapter As New SqlDataAdapter(scCommand)
            ' Fill loads all returned rows into the typed table, even though only the first is
            ' used.
            Using dtiPickingSlip As New clsDtiPickingSlip
              sdpAdapter.Fill(dtiPickingSlip)
              ' An empty result leaves driPickingSlip as Nothing instead of throwing.
              If (dtiPickingSlip.Rows.Count > 0) Then
                ' DirectCast succeeds only because the typed table creates its rows as
                ' clsDriPickingSlip.
                driPickingSlip = DirectCast(dtiPickingSlip.Rows(0), clsDriPickingSlip)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

    End Try

    ' Returns either the first loaded row or Nothing. Every failure path throws, so this line is
    ' never reached after an error.
    Return driPickingSlip

  End Function
  ''' <summary>
  ''' Retrieves the first datarow matching the given parameters from the table "iPickingSlip" from the database
  ''' </summary>
  ''' <returns>clsDriPickingSlip</returns>
  Friend Shared Function GetDataRow( _
    ByVal ParamArray aspParams() As SqlParameter) _
   As clsDriPickingSlip

    Dim driPickingSlip As clsDriPickingSlip = Nothing
    Dim asParamList As New List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String

    Try
      ' This is the base SELECT. A WHERE clause is appended below only when filter parameters are
      ' given.
      strSQL = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

      For Each spParam In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends of the name, unlike the TrimStart used in the Update
        ' overloads. For example, @PickingSlipNo becomes "[PickingSlipNo] = @PickingSlipNo".
        asParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      ' With no parameters, no WHERE is added, and the method behaves like the parameterless
      ' overload.
      If (asParamList.Count > 0) Then
        ' Filters are combined with AND, so a row must match every parameter. For example,
        ' @PickingSlipNo and @PickingSlipTitle give " WHERE [PickingSlipNo] = @PickingSlipNo AND
        ' [PickingSlipTitle] = @PickingSlipTitle".
        strSQL &= " WHERE " & Join(asParamList.ToArray, " AND ")
      End If

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' Each filter compares with "=", so a parameter whose Value is DBNull matches no rows,
          ' since SQL equality with NULL is never true.
          scCommand.Parameters.AddRange(aspParams)
          Using sdpAdapter As New SqlDataAdapter(scCommand)
            Using dtiPickingSlip As New clsDtiPickingSlip
              sdpAdapter.Fill(dtiPickingSlip)
              ' When several rows match, only the first one returned is kept. Without an ORDER BY,
              ' that choice is up to the server.
              If (dtiPickingSlip.Rows.Count > 0) Then
                driPickingSlip = DirectCast(dtiPickingSlip.Rows(0), clsDriPickingSlip)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch exThread As System.Threading.ThreadAbortException
        Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)

    End Try

    ' Returns Nothing when no row matches the filters.
    Return driPickingSlip

  End Function

End Class
