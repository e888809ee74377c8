' Inserts, updates and reads rows of the iInventoryNewJobItem table with parameterized SqlClient
' commands. Insert and Update each come in three forms: one opens and closes its own connection
' from gConnectionString, one runs on an open connection the caller owns, and one also enlists in
' the caller's SqlTransaction. Inserts either let the database assign the ID and read it back with
' SELECT @@Identity on the same connection, or take an explicit ID and read nothing back. Updates
' either overwrite all five data columns or only the columns named by SqlParameters the caller
' passes in. Failures other than ThreadAbortException are rewrapped in ApplicationException, with
' the original as InnerException.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Math
Imports System.Data.Sql
Imports System.Data.SqlClient

''' <summary>
''' Shared database access methods for the "iInventoryNewJobItem" database table.
''' </summary>
Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

   ' Methods
#Region "Public Methods - Insert"

   Friend Shared Function Insert( _
      ByVal dtInventoryNewJobItemDate As DateTime, _
      ByVal strInventoryNewJobItemUserName As String, _
      ByVal strNewJobNo As String, _
      ByVal strNewJobItemNo As String, _
      ByVal intNewJobItemQty As Int32 _
   ) As Int64

      ' Stays 0 until the identity query succeeds; every failure path throws, so the Return below
      ' only ever hands back a value read from the database.
      Dim lngLastID As Int64

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         ' The ID column is left out so the server assigns it; the overloads that take an explicit
         ' ID add it to both the column list and the VALUES list.
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create connection and command
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open connection and insert new row
            scConnection.Open()

            Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection)

               ' Add parameters
               cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
               ' NVarChar is given without a length, so SqlClient sizes each string parameter from
               ' its value. A string argument of Nothing sets Value to a null reference, which
               ' SqlClient treats as a parameter that was not supplied, so the statement fails and
               ' the caller sees the wrapped ApplicationException.
               cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
               cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
               cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
               cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

               ' Execute command
               cmdCommand.ExecuteNonQuery()

            End Using

            ' Get id of last inserted row
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)
               ' @@Identity comes back as a numeric value (a Decimal in .NET), which CLng converts
               ' to Int64. If no identity was generated in this session, the result is NULL, CLng
               ' of DBNull throws, and the caller gets the wrapped ApplicationException instead of
               ' an ID.
               lngLastID = CLng(cmdIdentity.ExecuteScalar())
            End Using

            scConnection.Close()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         ' The ThreadAbortException handler above has to come first so that exception keeps its
         ' type. Everything else, SqlException and cast errors alike, is rewrapped here with the
         ' method and table named and the original message appended after the colon.
         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

      Return lngLastID

   End Function

   ''' <summary>
   ''' Inserts one row with a caller-chosen ID on a connection it opens and closes itself. Nothing
   ''' is read back because the caller already holds the ID. If the server rejects the row,
   ''' ExecuteNonQuery throws and the caller receives the wrapped ApplicationException.
   ''' </summary>
   Friend Shared Sub Insert( _
         ByVal lngInventoryNewJobItemID As Int64, _
         ByVal dtInventoryNewJobItemDate As DateTime, _
         ByVal strInventoryNewJobItemUserName As String, _
         ByVal strNewJobNo As String, _
         ByVal strNewJobItemNo As String, _
         ByVal intNewJobItemQty As Int32 _
      )

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         ' This is the same column list as the generated-ID insert, with InventoryNewJobItemID
         ' added first; each placeholder must match a parameter name added below.
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemID, @InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create connection and command
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open connection and insert new row
            scConnection.Open()

            Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection)

               ' Add parameters
               cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
               ' SqlDbType.DateTime only holds dates from 1 January 1753 onward. An unset DateTime
               ' (DateTime.MinValue, year 1) therefore fails with an overflow when the command
               ' executes, not when it is assigned here.
               cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
               cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
               cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
               cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
               cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

               ' Execute command
               cmdCommand.ExecuteNonQuery()

            End Using

            scConnection.Close()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Generated-ID insert on a connection the caller supplies and must already have opened, since
   ''' no Open is called here. The connection is neither closed nor disposed, so the caller keeps
   ''' ownership of it. Running the identity query on that same connection is what ties the returned
   ''' ID to this insert.
   ''' </summary>
   Friend Shared Function Insert( _
      ByVal scConnection As SqlConnection, _
      ByVal dtInventoryNewJobItemDate As DateTime, _
      ByVal strInventoryNewJobItemUserName As String, _
      ByVal strNewJobNo As String, _
      ByVal strNewJobItemNo As String, _
      ByVal intNewJobItemQty As Int32 _
   ) As Int64

      Dim lngLastID As Int64

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

         ' Get id of last inserted row
         Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)
            ' This has to run after the insert and on the same connection; a different session
            ' would report its own last identity, not this row's.
            lngLastID = CLng(cmdIdentity.ExecuteScalar())
         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

      Return lngLastID

   End Function

   ''' <summary>
   ''' Explicit-ID insert on the caller's already open connection, which stays open afterwards.
   ''' SqlClient refuses to run a command that has no Transaction set on a connection with a pending
   ''' local transaction, so callers working inside a transaction need the overload that takes one.
   ''' </summary>
   Friend Shared Sub Insert( _
         ByVal scConnection As SqlConnection, _
         ByVal lngInventoryNewJobItemID As Int64, _
         ByVal dtInventoryNewJobItemDate As DateTime, _
         ByVal strInventoryNewJobItemUserName As String, _
         ByVal strNewJobNo As String, _
         ByVal strNewJobItemNo As String, _
         ByVal intNewJobItemQty As Int32 _
      )

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemID, @InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Generated-ID insert that enlists both commands in the caller's transaction, so the row
   ''' becomes permanent only if the caller commits. A rollback removes the row even though its ID
   ''' has already been returned. The transaction must belong to scConnection, and the connection
   ''' must be open.
   ''' </summary>
   Friend Shared Function Insert( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal dtInventoryNewJobItemDate As DateTime, _
      ByVal strInventoryNewJobItemUserName As String, _
      ByVal strNewJobNo As String, _
      ByVal strNewJobItemNo As String, _
      ByVal intNewJobItemQty As Int32 _
   ) As Int64

      Dim lngLastID As Int64

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection, stTransaction)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

         ' Get id of last inserted row
         Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
            ' The identity command is given the transaction as well; without it SqlClient would
            ' reject the command on a connection with a pending transaction.
            lngLastID = CLng(cmdIdentity.ExecuteScalar())
         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

      Return lngLastID

   End Function

   ''' <summary>
   ''' Explicit-ID insert inside the caller's transaction. Like every overload that takes a
   ''' connection, it neither opens, closes, commits nor rolls back anything.
   ''' </summary>
   Friend Shared Sub Insert( _
         ByVal scConnection As SqlConnection, _
         ByVal stTransaction As SqlTransaction, _
         ByVal lngInventoryNewJobItemID As Int64, _
         ByVal dtInventoryNewJobItemDate As DateTime, _
         ByVal strInventoryNewJobItemUserName As String, _
         ByVal strNewJobNo As String, _
         ByVal strNewJobItemNo As String, _
         ByVal intNewJobItemQty As Int32 _
      )

      Try

         ' Create sql command for inserting row
         Dim sqlInsertCommand As String
         sqlInsertCommand = "INSERT INTO [iInventoryNewJobItem] ([InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty]) VALUES (@InventoryNewJobItemID, @InventoryNewJobItemDate, @InventoryNewJobItemUserName, @NewJobNo, @NewJobItemNo, @NewJobItemQty)"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlInsertCommand, scConnection, stTransaction)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Insert: Error inserting record to table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

#End Region

#Region "Public Methods - Update"

   ''' <summary>
   ''' Overwrites all five data columns of the row whose InventoryNewJobItemID matches, on a
   ''' connection it opens and closes itself. The affected-row count from ExecuteNonQuery is
   ''' discarded, so an ID that matches no row completes without error and changes nothing.
   ''' </summary>
   Friend Shared Sub Update( _
         ByVal lngInventoryNewJobItemID As Int64, _
         ByVal dtInventoryNewJobItemDate As DateTime, _
         ByVal strInventoryNewJobItemUserName As String, _
         ByVal strNewJobNo As String, _
         ByVal strNewJobItemNo As String, _
         ByVal intNewJobItemQty As Int32 _
      )

      Try

         ' Create sql command for updating row
         Dim sqlUpdateCommand As String
         ' The WHERE clause is the only filter, so the ID parameter alone decides which row, if
         ' any, changes. SqlClient binds parameters by name, so adding the ID parameter first
         ' below has no effect on matching.
         sqlUpdateCommand = "UPDATE [iInventoryNewJobItem] SET [InventoryNewJobItemDate] = @InventoryNewJobItemDate, [InventoryNewJobItemUserName] = @InventoryNewJobItemUserName, [NewJobNo] = @NewJobNo, [NewJobItemNo] = @NewJobItemNo, [NewJobItemQty] = @NewJobItemQty WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create connection and command
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open connection and update row
            scConnection.Open()

            Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection)

               ' Add parameters
               cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
               cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
               cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
               cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
               cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
               cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

               ' Execute command
               cmdCommand.ExecuteNonQuery()

            End Using

            scConnection.Close()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   Friend Shared Sub Update(ByVal lngInventoryNewJobItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)

      Try

         ' Create field list and build update statement
         Dim lstFields As New List(Of String)
         For Each spParam As SqlParameter In aspParams
            ' The check throws inside the Try, so the Catch below wraps it again. The caller
            ' receives an outer ApplicationException that contains this message, with this
            ' exception as its InnerException.
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Example: parameters @NewJobNo and @NewJobItemQty produce '[NewJobNo] = @NewJobNo'
            ' and '[NewJobItemQty] = @NewJobItemQty'. TrimStart removes every leading @, not just
            ' one.
            lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
         Next
         ' With those two parameters the statement reads UPDATE [iInventoryNewJobItem] SET
         ' [NewJobNo] = @NewJobNo, [NewJobItemQty] = @NewJobItemQty WHERE [InventoryNewJobItemID]
         ' = @InventoryNewJobItemID. An empty ParamArray leaves nothing after SET, so the server
         ' rejects the statement and the error comes back wrapped.
         Dim sqlUpdateCommand As String = "UPDATE [iInventoryNewJobItem] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create connection and command
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open connection
            scConnection.Open()

            ' Create command
            Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection)

               ' Add parameters
               cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
               ' The caller's parameters are added alongside the key parameter. A caller parameter
               ' named @InventoryNewJobItemID would clash with the key parameter added just above
               ' and would also put the key column into the SET list.
               cmdCommand.Parameters.AddRange(aspParams)

               ' Execute command
               cmdCommand.ExecuteNonQuery()

            End Using

            scConnection.Close()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Full-column update on the caller's open connection, which this method leaves open. As in the
   ''' self-connecting version, an ID with no matching row is not an error, because the affected
   ''' count is ignored.
   ''' </summary>
   Friend Shared Sub Update( _
      ByVal scConnection As SqlConnection, _
      ByVal lngInventoryNewJobItemID As Int64, _
      ByVal dtInventoryNewJobItemDate As DateTime, _
      ByVal strInventoryNewJobItemUserName As String, _
      ByVal strNewJobNo As String, _
      ByVal strNewJobItemNo As String, _
      ByVal intNewJobItemQty As Int32 _
   )

      Try

         ' Create sql command for updating row
         Dim sqlUpdateCommand As String
         sqlUpdateCommand = "UPDATE [iInventoryNewJobItem] SET [InventoryNewJobItemDate] = @InventoryNewJobItemDate, [InventoryNewJobItemUserName] = @InventoryNewJobItemUserName, [NewJobNo] = @NewJobNo, [NewJobItemNo] = @NewJobItemNo, [NewJobItemQty] = @NewJobItemQty WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Column-subset update on the caller's open connection. The SET list is built exactly as in the
   ''' self-connecting version, with the same @ check and the same failure when no parameters are
   ''' passed.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)

      Try

         ' Create field list and build update statement
         Dim lstFields As New List(Of String)
         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
         Next
         Dim sqlUpdateCommand As String = "UPDATE [iInventoryNewJobItem] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.AddRange(aspParams)

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Full-column update run inside the caller's transaction, so it takes effect only when that
   ''' transaction commits and is undone by a rollback.
   ''' </summary>
   Friend Shared Sub Update( _
         ByVal scConnection As SqlConnection, _
         ByVal stTransaction As SqlTransaction, _
         ByVal lngInventoryNewJobItemID As Int64, _
         ByVal dtInventoryNewJobItemDate As DateTime, _
         ByVal strInventoryNewJobItemUserName As String, _
         ByVal strNewJobNo As String, _
         ByVal strNewJobItemNo As String, _
         ByVal intNewJobItemQty As Int32 _
      )

      Try

         ' Create sql command for updating row
         Dim sqlUpdateCommand As String
         sqlUpdateCommand = "UPDATE [iInventoryNewJobItem] SET [InventoryNewJobItemDate] = @InventoryNewJobItemDate, [InventoryNewJobItemUserName] = @InventoryNewJobItemUserName, [NewJobNo] = @NewJobNo, [NewJobItemNo] = @NewJobItemNo, [NewJobItemQty] = @NewJobItemQty WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection, stTransaction)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.Add("@InventoryNewJobItemDate", SqlDbType.DateTime).Value = dtInventoryNewJobItemDate
            cmdCommand.Parameters.Add("@InventoryNewJobItemUserName", SqlDbType.NVarChar).Value = strInventoryNewJobItemUserName
            cmdCommand.Parameters.Add("@NewJobNo", SqlDbType.NVarChar).Value = strNewJobNo
            cmdCommand.Parameters.Add("@NewJobItemNo", SqlDbType.NVarChar).Value = strNewJobItemNo
            cmdCommand.Parameters.Add("@NewJobItemQty", SqlDbType.Int).Value = intNewJobItemQty

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

   ''' <summary>
   ''' Column-subset update inside the caller's transaction. The statement is built from aspParams
   ''' before any command exists, so a name without @ fails before anything reaches the server, and
   ''' the transaction is left for the caller to commit or roll back.
   ''' </summary>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewJobItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)

      Try

         ' Create field list and build update statement
         Dim lstFields As New List(Of String)
         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
         Next
         Dim sqlUpdateCommand As String = "UPDATE [iInventoryNewJobItem] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

         ' Create command
         Using cmdCommand As New SqlCommand(sqlUpdateCommand, scConnection, stTransaction)

            ' Add parameters
            cmdCommand.Parameters.Add("@InventoryNewJobItemID", SqlDbType.BigInt).Value = lngInventoryNewJobItemID
            cmdCommand.Parameters.AddRange(aspParams)

            ' Execute command
            cmdCommand.ExecuteNonQuery()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.Update: Error updating record in table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

   End Sub

#End Region

#Region "Other Public Methods"

   ''' <summary>
   ''' Loads the whole iInventoryNewJobItem table into a typed table and returns its first row, or
   ''' Nothing when the table is empty. It uses a connection it opens and closes itself.
   ''' </summary>
   Friend Shared Function GetDataRow() As clsDriInventoryNewJobItem
      Dim drNewJobItem As clsDriInventoryNewJobItem = Nothing

      Try

         ' Create sql command for retrieving row
         Dim sqlSelectCommand As String
         ' There is no WHERE or ORDER BY, so every row is transferred and the server decides which
         ' one comes first.
         sqlSelectCommand = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

         ' Create connection and command
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open connection and get data row
            scConnection.Open()

            Using cmdCommand As New SqlCommand(sqlSelectCommand, scConnection)

               ' Create adapter and new dataset
               Using adpAdapter As New SqlDataAdapter(cmdCommand)
                  ' A new typed table is created on each call and disposed at its End Using. Fill
                  ' adds the rows to it and leaves the connection open, because the connection was
                  ' already open when Fill started.
                  Using dtiNewJobItem As New clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem

                     ' Fill dataset
                     adpAdapter.Fill(dtiNewJobItem)

                     ' Get data row
                     If dtiNewJobItem.Rows.Count > 0 Then
                        ' The cast relies on the typed table creating its rows as
                        ' clsDriInventoryNewJobItem.
                        drNewJobItem = CType(dtiNewJobItem.Rows(0), clsDbiInventoryNewJobItem.clsDriInventoryNewJobItem)
                     End If

                  End Using
               End Using

            End Using

            scConnection.Close()

         End Using

      Catch ex As Threading.ThreadAbortException

         ' Do nothing here

         Throw

      Catch ex As Exception

         Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

      End Try

      ' Nothing here means the query returned no rows, so callers must check for it before reading
      ' any column.
      Return drNewJobItem
   End Function

#End Region

End Class
