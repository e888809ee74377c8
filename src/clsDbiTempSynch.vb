' Writes one row into the iTempSynch table through six Insert overloads. All six share the same
' parameterised INSERT statement and the same null handling, and differ only in where the
' connection and the row key come from. One pair opens and closes its own connection from
' ApplicationVariables.gConnectionString, one pair runs on a connection the caller supplies, and
' one pair also enlists the command in the caller's SqlTransaction. Within each pair the Function
' creates the TempSynchID itself and returns it, while the Sub writes a key the caller already
' holds. The class keeps no fields, so calls share no state and need no particular order.
Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempSynch

  ''' <summary>
  ''' Self-contained overload that needs only column values from the caller. It returns the new key
  ''' only after ExecuteNonQuery completes without an exception, so a returned Guid refers to an
  ''' insert the server accepted.
  ''' </summary>
  Friend Shared Function Insert( _
                                 ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                               ) As Guid

    ' The Try covers building the SQL, connecting and executing, so a failure to open the
    ' connection is wrapped the same way as a failure of the INSERT itself.
    Try
      ' The column list and the VALUES list must keep the same order and count. Adding a column
      ' means adding it here, adding its @ placeholder at the matching position, and adding a
      ' parameter below, because a placeholder with no parameter makes the server reject the
      ' command. Values travel only as parameters, so a quote inside strSerialNumber is stored
      ' literally rather than ending a string literal.
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"
      ' The key is made on the client before any database work, so the caller gets it back without
      ' a second query. If anything later throws, this Guid is discarded and never returned.
      Dim guidTempSynchID As Guid = Guid.NewGuid

      ' The Using disposes the connection even when Open or the insert throws, so no connection is
      ' left open on failure.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' Built without a transaction, so SQL Server autocommits the row as soon as
        ' ExecuteNonQuery returns, independent of any other work the caller does.
        Using scCommand As New SqlCommand(strINSERT_SQL, scConnection)
          ' TempSynchID is the only parameter that is never set to NULL; each of the other nine
          ' follows the HasValue or Is Nothing pattern below.
          scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
          ' The explicit DBNull is required. Boxing a Nullable with no value yields Nothing, and
          ' SqlClient treats a parameter whose Value is Nothing as not supplied, so the server
          ' would reject the INSERT instead of storing NULL.
          If Not guidTaskItemID.HasValue Then
              scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
          Else
              ' When HasValue is true, assigning the Nullable to the Object-typed Value boxes the
              ' underlying Guid itself, not a Nullable wrapper, so SqlClient receives a plain
              ' Guid.
              scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
          End If
          If Not decInventoryRemoveID.HasValue Then
              scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
          End If
          If Not decJobID.HasValue Then
              scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
          End If
          ' For example, intInventoryRemoveQuantity = 5 is sent as Int 5 and Nothing is sent as
          ' NULL. No range check is made, so a zero or negative quantity is written as given.
          If Not intInventoryRemoveQuantity.HasValue Then
              scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
          End If
          ' Strings are tested for Nothing, not for content: only Nothing becomes NULL, and any
          ' other string is stored exactly as passed. NVarChar is declared without a size, so the
          ' parameter length follows the value.
          If strInventoryRemoveJobNo Is Nothing Then
              scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
          End If
          If strSerialNumber Is Nothing Then
              scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
          End If
          ' Decimal parameters carry no explicit precision or scale, so these are taken from each
          ' value passed; the column definition decides whether the value fits.
          If Not decItemID.HasValue Then
              scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
          End If
          If Not decInventoryID.HasValue Then
              scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
          End If
          If strTempSynchMachine Is Nothing Then
              scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
          End If
          ' The row count returned by ExecuteNonQuery is ignored; success is judged only by the
          ' absence of an exception.
          scCommand.ExecuteNonQuery()
        End Using

        ' If ExecuteNonQuery throws, this Close is skipped, but End Using still disposes and
        ' closes the connection.
        scConnection.Close()
      End Using

      Return guidTempSynchID

    Catch ex As Threading.ThreadAbortException
      ' ThreadAbortException has to be caught before the general handler, which would otherwise
      ' match it first. Rethrowing it unchanged keeps an abort from being reported as a database
      ' error.
      Throw
    Catch ex As Exception
      ' Every other failure (connecting, SQL, value conversion) is rethrown as an
      ' ApplicationException. Its message is prefixed with the method and table name and its
      ' InnerException holds the original, so callers never see a bare SqlException from here.
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Same as the first Function, but with the key supplied by the caller and nothing returned. The
  ''' Guid is written without any check, and whatever error the server raises for it, such as a key
  ''' conflict, comes back wrapped in ApplicationException.
  ''' </summary>
  Friend Shared Sub Insert( _
                            ByVal guidTempSynchID As Guid, ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                          )

    Try
      ' The statement text is the same in all six overloads, so a column change has to be made in
      ' every copy or the overloads will write rows of different shapes.
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"

      ' Opens a fresh connection per call like the first overload, so a run of these calls opens
      ' and closes a connection each time.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strINSERT_SQL, scConnection)
          ' The caller's Guid goes straight to the key column; nothing is generated, so passing
          ' the same value twice produces two INSERT attempts with that value.
          scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
          If Not guidTaskItemID.HasValue Then
              scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
          End If
          If Not decInventoryRemoveID.HasValue Then
              scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
          End If
          If Not decJobID.HasValue Then
              scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
          End If
          If Not intInventoryRemoveQuantity.HasValue Then
              scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
          End If
          If strInventoryRemoveJobNo Is Nothing Then
              scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
          End If
          If strSerialNumber Is Nothing Then
              scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
          End If
          If Not decItemID.HasValue Then
              scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
          End If
          If Not decInventoryID.HasValue Then
              scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
          End If
          If strTempSynchMachine Is Nothing Then
              scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
          Else
              scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
          End If
          ' Autocommits on its own connection, so nothing ties this row to any other insert the
          ' caller makes.
          scCommand.ExecuteNonQuery()
        End Using

        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Kept ahead of the general Catch for the same reason as in the first overload: an abort
      ' must propagate unwrapped.
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Runs on a connection the caller supplies and owns. It must already be open, this method
  ''' neither opens nor closes it, and it must have no active local transaction, because SqlClient
  ''' refuses to run a command that is not enlisted in the connection's active transaction.
  ''' </summary>
  Friend Shared Function Insert( _
                                 ByVal scConnection As SqlConnection, ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                               ) As Guid

    ' A closed connection or one with a pending transaction fails at ExecuteNonQuery, and that
    ' failure surfaces as an ApplicationException wrapping the SqlClient error.
    Try
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"
      ' The key is again created client-side and is returned only after the insert has succeeded.
      Dim guidTempSynchID As Guid = Guid.NewGuid

      ' This Using disposes only the command; the connection stays open for the caller's next use.
      Using scCommand As New SqlCommand(strINSERT_SQL, scConnection)
        scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
        If Not guidTaskItemID.HasValue Then
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
        End If
        If Not decInventoryRemoveID.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
        End If
        If Not decJobID.HasValue Then
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If Not intInventoryRemoveQuantity.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
        End If
        If strInventoryRemoveJobNo Is Nothing Then
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
        End If
        If strSerialNumber Is Nothing Then
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
        End If
        If Not decItemID.HasValue Then
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If Not decInventoryID.HasValue Then
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If strTempSynchMachine Is Nothing Then
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
        End If
        ' Because the connection outlives this call, several inserts can reuse one open connection
        ' without reconnecting each time.
        scCommand.ExecuteNonQuery()
      End Using

      Return guidTempSynchID

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' All six overloads use the same "clsDbiTempSynch.Insert" prefix, so the message alone does
      ' not say which overload failed; the InnerException stack trace does.
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Caller-keyed counterpart of the overload above, with the same ownership rule: the connection
  ''' must arrive open with no active transaction, and it is left open afterwards.
  ''' </summary>
  Friend Shared Sub Insert( _
                            ByVal scConnection As SqlConnection, ByVal guidTempSynchID As Guid, ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                          )

    Try
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"

      ' The two-argument constructor leaves Transaction unset, which is why the connection must
      ' not be inside a transaction the caller has begun.
      Using scCommand As New SqlCommand(strINSERT_SQL, scConnection)
        scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
        If Not guidTaskItemID.HasValue Then
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
        End If
        If Not decInventoryRemoveID.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
        End If
        If Not decJobID.HasValue Then
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If Not intInventoryRemoveQuantity.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
        End If
        If strInventoryRemoveJobNo Is Nothing Then
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
        End If
        If strSerialNumber Is Nothing Then
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
        End If
        If Not decItemID.HasValue Then
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If Not decInventoryID.HasValue Then
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If strTempSynchMachine Is Nothing Then
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
        End If
        ' Autocommits on the caller's connection, so a later failure in the caller's own work does
        ' not undo this row.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Transactional overload: the command is enlisted in stTransaction, so the row becomes permanent
  ''' only if the caller commits and is removed on rollback. The transaction must belong to
  ''' scConnection, because SqlClient rejects a command whose transaction was started on a different
  ''' connection.
  ''' </summary>
  Friend Shared Function Insert( _
                                 ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                               ) As Guid

    Try
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"
      Dim guidTempSynchID As Guid = Guid.NewGuid

      ' Passing stTransaction here meets SqlClient's rule that a command on a connection with an
      ' active transaction must carry that transaction. If Nothing is passed, the command runs
      ' like the overload without a transaction.
      Using scCommand As New SqlCommand(strINSERT_SQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
        If Not guidTaskItemID.HasValue Then
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
        End If
        If Not decInventoryRemoveID.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
        End If
        If Not decJobID.HasValue Then
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If Not intInventoryRemoveQuantity.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
        End If
        If strInventoryRemoveJobNo Is Nothing Then
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
        End If
        If strSerialNumber Is Nothing Then
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
        End If
        If Not decItemID.HasValue Then
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If Not decInventoryID.HasValue Then
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If strTempSynchMachine Is Nothing Then
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
        End If
        ' The row is written inside the transaction but not committed, so whether other
        ' connections see it before the caller commits depends on their isolation level.
        scCommand.ExecuteNonQuery()
      End Using

      ' The returned Guid names a row that persists only if the caller later commits; after a
      ' rollback it refers to no stored row.
      Return guidTempSynchID

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' This method does not roll back on failure; committing or rolling back stays with the
      ' caller, who must read InnerException for the SQL details.
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Transactional, caller-keyed overload: writes the given TempSynchID inside stTransaction on
  ''' scConnection and returns nothing. Neither the connection nor the transaction is closed or
  ''' ended here, so the caller must still commit or roll back.
  ''' </summary>
  Friend Shared Sub Insert( _
                            ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTempSynchID As Guid, ByVal guidTaskItemID As Nullable(Of Guid), ByVal decInventoryRemoveID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As Nullable(Of Int32), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Nullable(Of Decimal), ByVal decInventoryID As Nullable(Of Decimal), ByVal strTempSynchMachine As String _
                          )

    Try
      Dim strINSERT_SQL As String = "" & _
        "INSERT INTO [iTempSynch] (" & _
        "[TempSynchID], " & _
        "[TaskItemID], " & _
        "[InventoryRemoveID], " & _
        "[JobID], " & _
        "[InventoryRemoveQuantity], " & _
        "[InventoryRemoveJobNo], " & _
        "[SerialNumber], " & _
        "[ItemID], " & _
        "[InventoryID], " & _
        "[TempSynchMachine]" & _
        ") VALUES (" & _
        "@TempSynchID, " & _
        "@TaskItemID, " & _
        "@InventoryRemoveID, " & _
        "@JobID, " & _
        "@InventoryRemoveQuantity, " & _
        "@InventoryRemoveJobNo, " & _
        "@SerialNumber, " & _
        "@ItemID, " & _
        "@InventoryID, " & _
        "@TempSynchMachine" & _
        ")"

      ' Same enlistment as the transactional Function: stTransaction must have been begun on
      ' scConnection and must still be active when this runs.
      Using scCommand As New SqlCommand(strINSERT_SQL, scConnection, stTransaction)
        scCommand.Parameters.Add("@TempSynchID", SqlDbType.UniqueIdentifier).Value = guidTempSynchID
        If Not guidTaskItemID.HasValue Then
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TaskItemID", SqlDbType.UniqueIdentifier).Value = guidTaskItemID
        End If
        If Not decInventoryRemoveID.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
        End If
        If Not decJobID.HasValue Then
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
        End If
        If Not intInventoryRemoveQuantity.HasValue Then
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
        End If
        If strInventoryRemoveJobNo Is Nothing Then
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
        End If
        If strSerialNumber Is Nothing Then
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
        End If
        If Not decItemID.HasValue Then
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
        End If
        If Not decInventoryID.HasValue Then
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
        End If
        If strTempSynchMachine Is Nothing Then
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = DBNull.Value
        Else
            scCommand.Parameters.Add("@TempSynchMachine", SqlDbType.NVarChar).Value = strTempSynchMachine
        End If
        ' Until the caller commits, this row is visible within the transaction, for example to
        ' later commands enlisted in stTransaction.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' Wrapped like every other overload, leaving the transaction untouched so the caller decides
      ' between rollback and commit.
      Throw New ApplicationException("clsDbiTempSynch.Insert: Error inserting record to table ""iTempSynch"": " & _
        ex.Message, ex)
    End Try

  End Sub

End Class
