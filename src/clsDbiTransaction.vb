' Reads and writes rows of the iTransaction table through SqlClient, with overloads in three
' families: ones that open their own connection from gConnectionString, ones that run on a
' connection the caller has already opened, and ones that also enlist in the caller's
' SqlTransaction. Insert either lets the server assign iTransactionID and reads it back with
' SELECT @@Identity on the same connection, or takes an explicit key and returns nothing. Update
' either overwrites all six data columns or only those named by caller-built SqlParameters, always
' matching on iTransactionID. GetDataRow returns the first row of the table, or Nothing. Every
' failure except a thread abort is rethrown as an ApplicationException that names the method and
' keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransaction

    '****    INSERT   ****
    Friend Shared Function Insert(ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            ' The column list leaves out iTransactionID so the server generates the key, which the
            ' second command below reads back.
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            ' A new connection is opened for each call, so this insert runs in its own session and
            ' is not part of any transaction the caller may hold on another connection.
            Using connInsert As New SqlConnection(gConnectionString)
                connInsert.Open()
                Using cmdInsert As New SqlCommand(sqlInsert, connInsert)
                    cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                    ' SqlDbType.DateTime only accepts dates from 1753 through 9999, so a default
                    ' DateTime (year 1) fails when the command runs and surfaces as the wrapped
                    ' ApplicationException.
                    cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                    ' SqlClient treats a parameter whose Value is Nothing as not supplied, so
                    ' striTransactionNote must not be Nothing or the statement fails on the
                    ' server.
                    cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                    cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                    cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' The affected-row count is ignored; success is judged only by the absence of
                    ' an exception.
                    cmdInsert.ExecuteNonQuery()
                End Using
                ' @@Identity is scoped to the session, so it must run on connInsert after the
                ' insert has finished; for example, if the insert just created key 57, this
                ' returns 57.
                Using cmdIdentity As New SqlCommand("SELECT @@Identity", connInsert)
                    ' ExecuteScalar returns @@Identity as a Decimal object, and the assignment
                    ' converts it implicitly to the Long the function returns.
                    Insert = cmdIdentity.ExecuteScalar
                End Using
                connInsert.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below and keeps its own type for callers.
            Throw
        Catch ex As Exception
            ' Any other failure, from connecting to reading the identity, is wrapped with the
            ' method name while ex stays available as InnerException.
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Explicit-key variant: the caller supplies iTransactionID, so no identity is read back and a
    ''' key that already exists is rejected by the server and reported through the wrapped
    ''' exception.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        Try
            ' Unlike the generated-key insert, iTransactionID is part of the column list and is
            ' filled from lngiTransactionID.
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionID, @iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            Using connInsert As New SqlConnection(gConnectionString)
                connInsert.Open()
                Using cmdInsert As New SqlCommand(sqlInsert, connInsert)
                    cmdInsert.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                    cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                    cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                    cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                    cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                    cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    cmdInsert.ExecuteNonQuery()
                End Using
                connInsert.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the caller's connection, which must already be open; it is neither opened nor closed
    ''' here. No transaction is attached, so if the connection has a pending local transaction,
    ''' SqlClient refuses to run the command and throws InvalidOperationException.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            ' The command is disposed at End Using, but scConnection stays open and still belongs
            ' to the caller.
            Using cmdInsert As New SqlCommand(sqlInsert, scConnection)
                cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdInsert.ExecuteNonQuery()
            End Using
            ' Because the caller's session is reused and the read follows the insert directly, the
            ' identity returned is the one produced by the insert above.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = cmdIdentity.ExecuteScalar
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Explicit-key insert on the caller's open connection, with the same rule about pending
    ''' transactions as the generated-key overload above; nothing is returned.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        Try
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionID, @iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            Using cmdInsert As New SqlCommand(sqlInsert, scConnection)
                cmdInsert.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdInsert.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Transactional variant: both commands are bound to stTransaction, and the caller owns the
    ''' commit or rollback. If the caller later rolls back, the returned key refers to a row that no
    ''' longer exists.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long) As Long
        Try
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            ' Passing stTransaction is required, since SqlClient will not run a command without it
            ' on a connection that has a pending local transaction.
            Using cmdInsert As New SqlCommand(sqlInsert, scConnection, stTransaction)
                cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdInsert.ExecuteNonQuery()
            End Using
            ' The identity query is enlisted in the same transaction for the same reason, and it
            ' must follow the insert on the same session to see its key.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = cmdIdentity.ExecuteScalar
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Explicit-key insert inside the caller's transaction; it becomes permanent only when the
    ''' caller commits.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        Try
            Dim sqlInsert As String = "INSERT INTO [iTransaction] ([iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID]) VALUES (@iTransactionID, @iTransactionTypeID, @iTransactionDate, @iTransactionNote, @iTransactionQuantity, @ContactID, @InventoryItemTrackingID)"
            Using cmdInsert As New SqlCommand(sqlInsert, scConnection, stTransaction)
                cmdInsert.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                cmdInsert.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdInsert.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdInsert.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdInsert.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdInsert.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdInsert.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Insert: Error inserting record to table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub

    '****    UPDATE   ****
    Friend Shared Sub Update(ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        ' The WHERE clause matches on iTransactionID and every other column is overwritten, so
        ' callers must pass current values for fields they do not mean to change.
        Try
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET [iTransactionTypeID] = @iTransactionTypeID, [iTransactionDate] = @iTransactionDate, [iTransactionNote] = @iTransactionNote, [iTransactionQuantity] = @iTransactionQuantity, [ContactID] = @ContactID, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [iTransactionID] = @iTransactionID"
            Using connUpdate As New SqlConnection(gConnectionString)
                connUpdate.Open()
                Using cmdUpdate As New SqlCommand(sqlUpdate, connUpdate)
                    cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                    cmdUpdate.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                    cmdUpdate.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                    cmdUpdate.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                    cmdUpdate.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                    cmdUpdate.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    cmdUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' An iTransactionID that matches no row updates zero rows without raising an
                    ' error, because the affected count is not checked.
                    cmdUpdate.ExecuteNonQuery()
                End Using
                connUpdate.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Partial update: only the columns named by aspParams are changed, and each parameter name,
    ''' without its '@', must be the exact name of an iTransaction column.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngiTransactionID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim asNames As New List(Of String)
            ' Builds one assignment per parameter; for example, @iTransactionNote and
            ' @iTransactionQuantity give "[iTransactionNote] = @iTransactionNote,
            ' [iTransactionQuantity] = @iTransactionQuantity".
            For Each sp As SqlParameter In aspParams
                ' This check runs before any connection is opened, and the outer Catch wraps it
                ' again, so the caller sees an ApplicationException whose InnerException carries
                ' this message.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' TrimStart removes the leading '@' to get the bracketed column name, while the
                ' parameter keeps its full name for binding.
                asNames.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next
            ' An empty aspParams leaves nothing between SET and WHERE, so the statement fails on
            ' the server and surfaces as the wrapped exception.
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET " & String.Join(", ", asNames.ToArray) & " WHERE [iTransactionID] = @iTransactionID"
            Using connUpdate As New SqlConnection(gConnectionString)
                connUpdate.Open()
                Using cmdUpdate As New SqlCommand(sqlUpdate, connUpdate)
                    ' The key is bound on its own here, so aspParams must not contain a parameter
                    ' named @iTransactionID as well.
                    cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                    ' A SqlParameter can belong to only one parameter collection at a time, so
                    ' callers should build new SqlParameter objects for each call rather than
                    ' reuse ones already added to another command.
                    cmdUpdate.Parameters.AddRange(aspParams)
                    cmdUpdate.ExecuteNonQuery()
                End Using
                connUpdate.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Full update on the caller's open connection; it runs outside any transaction, so it fails if
    ''' that connection has a pending one.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        Try
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET [iTransactionTypeID] = @iTransactionTypeID, [iTransactionDate] = @iTransactionDate, [iTransactionNote] = @iTransactionNote, [iTransactionQuantity] = @iTransactionQuantity, [ContactID] = @ContactID, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [iTransactionID] = @iTransactionID"
            Using cmdUpdate As New SqlCommand(sqlUpdate, scConnection)
                cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                cmdUpdate.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdUpdate.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdUpdate.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdUpdate.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdUpdate.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Partial update on the caller's open connection, building the SET list the same way as the
    ''' self-connecting overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngiTransactionID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim asNames As New List(Of String)
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                asNames.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next
            ' The same rules apply: names must match columns, and an empty array yields a
            ' statement the server rejects.
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET " & String.Join(", ", asNames.ToArray) & " WHERE [iTransactionID] = @iTransactionID"
            Using cmdUpdate As New SqlCommand(sqlUpdate, scConnection)
                cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                ' The caller's SqlParameter objects are attached to this command; the same
                ' ownership rule applies as in the overload that opens its own connection.
                cmdUpdate.Parameters.AddRange(aspParams)
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Full update inside the caller's transaction; the change stays uncommitted until the caller
    ''' commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long, ByVal lngiTransactionTypeID As Long, ByVal dtiTransactionDate As DateTime, ByVal striTransactionNote As String, ByVal intiTransactionQuantity As Integer, ByVal lngContactID As Long, ByVal lngInventoryItemTrackingID As Long)
        Try
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET [iTransactionTypeID] = @iTransactionTypeID, [iTransactionDate] = @iTransactionDate, [iTransactionNote] = @iTransactionNote, [iTransactionQuantity] = @iTransactionQuantity, [ContactID] = @ContactID, [InventoryItemTrackingID] = @InventoryItemTrackingID WHERE [iTransactionID] = @iTransactionID"
            Using cmdUpdate As New SqlCommand(sqlUpdate, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                cmdUpdate.Parameters.Add("@iTransactionTypeID", SqlDbType.BigInt).Value = lngiTransactionTypeID
                cmdUpdate.Parameters.Add("@iTransactionDate", SqlDbType.DateTime).Value = dtiTransactionDate
                cmdUpdate.Parameters.Add("@iTransactionNote", SqlDbType.NVarChar).Value = striTransactionNote
                cmdUpdate.Parameters.Add("@iTransactionQuantity", SqlDbType.Int).Value = intiTransactionQuantity
                cmdUpdate.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                cmdUpdate.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Partial update inside the caller's transaction, combining the dynamic SET list with
    ''' enlistment in stTransaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim asNames As New List(Of String)
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                asNames.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next
            Dim sqlUpdate As String = "UPDATE [iTransaction] SET " & String.Join(", ", asNames.ToArray) & " WHERE [iTransactionID] = @iTransactionID"
            ' Binding stTransaction lets the command run on a connection that has a pending local
            ' transaction.
            Using cmdUpdate As New SqlCommand(sqlUpdate, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@iTransactionID", SqlDbType.BigInt).Value = lngiTransactionID
                cmdUpdate.Parameters.AddRange(aspParams)
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.Update: Error updating record in table ""iTransaction"": " & ex.Message, ex)
        End Try
    End Sub

    '****    GetDataRow   ****
    Friend Shared Function GetDataRow() As clsDbiTransaction.clsDriTransaction
        ' drReturn starts as Nothing, and that is what the function returns when the table has no
        ' rows.
        Dim drReturn As clsDbiTransaction.clsDriTransaction = Nothing
        Try
            ' There is no WHERE or ORDER BY, so the whole table is read and the server decides
            ' which row comes first.
            Dim sqlSelect As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"
            Using connSelect As New SqlConnection(gConnectionString)
                connSelect.Open()
                Using cmdSelect As New SqlCommand(sqlSelect, connSelect)
                    ' The connection is already open, so Fill uses it as it is and leaves closing
                    ' to the code below.
                    Using daSelect As New SqlDataAdapter(cmdSelect)
                        ' A typed table is filled, so its rows can be returned as
                        ' clsDbiTransaction.clsDriTransaction without further conversion.
                        Using dtiSelect As New clsDbiTransaction.clsDtiTransaction
                            ' Fill loads every row of the table into memory even though only one
                            ' is kept.
                            daSelect.Fill(dtiSelect)
                            ' Only the first row is kept; for example, if Fill returns three rows,
                            ' the first one is returned and the other two are dropped.
                            If dtiSelect.Rows.Count > 0 Then drReturn = dtiSelect.Rows(0)
                        End Using
                    End Using
                End Using
                connSelect.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)
        End Try
        ' The return sits outside the Try, so it runs only when no exception was thrown and gives
        ' either the row or Nothing.
        Return drReturn
    End Function

End Class
