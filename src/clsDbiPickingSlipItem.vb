' Reads and writes rows of the iPickingSlipItem table through parameterized ADO.NET commands,
' grouped as Insert, Update and GetDataRow overloads. Insert and Update each come in three
' variants: one that opens its own connection from gConnectionString, one that uses an open
' connection the caller supplies, and one that uses the caller's connection plus a transaction.
' The caller-supplied variants never open, close, commit or roll back anything, so the caller owns
' that lifecycle. Inserts either let the database generate the key and read it back with SELECT
' @@Identity on the same connection, or write a PickingSlipItemID the caller chooses. The
' ParamArray overloads build their SET or WHERE lists from parameter names, and every failure
' except a thread abort comes back as an ApplicationException naming the method and the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPickingSlipItem

#Region "   INSERT methods  "

    '   This INSERT method returns the new ID
    '   of the inserted row
    Friend Overloads Shared Function Insert(ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer) As Long
        ' Every failure below, including a failed conversion of the returned identity, lands in
        ' the second Catch and is wrapped, so callers only ever see ApplicationException or
        ' ThreadAbortException from this method.
        Try
            Dim strSQL As String
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"
            ' A fresh connection is opened for each call, and the nested Using blocks dispose the
            ' command and the connection even when an exception escapes midway.
            Using conConnection As New SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlCommand(strSQL, conConnection)
                    cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                    cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    ' NVarChar is given no size, so SqlClient sizes the parameter from the
                    ' string's length. A Nothing note leaves the parameter value unset rather than
                    ' SQL NULL, so the server reports the parameter as not supplied and the insert
                    ' fails.
                    cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                    cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                    cmdCmd.ExecuteNonQuery()
                End Using
                ' @@Identity is per session, so this query must run on the same open connection as
                ' the INSERT and straight after it. Run on another connection, it would report
                ' that other session's value. Example: if the INSERT generated identity 42,
                ' ExecuteScalar returns 42.
                Using cmdCmd As New SqlCommand("SELECT @@Identity", conConnection)
                    ' ExecuteScalar returns a boxed numeric, which CLng narrows to Long. If the
                    ' session has generated no identity, the result is DBNull, CLng throws, and
                    ' the catch wraps the error.
                    Insert = CLng(cmdCmd.ExecuteScalar())
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' The abort is rethrown untouched so that it keeps its own type and is not wrapped
            ' into ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is prefixed with
            ' the method and table so that logs show where the failure came from.
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Function

    '   This INSERT method takes a ID to pass to database
    '   for the new record
    Friend Overloads Shared Sub Insert(ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            Dim strSQL As String
            ' The key column is written explicitly, so the caller picks the ID. Nothing is read
            ' back, because the caller already knows the value.
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipItemID, @PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"

            Using conConnection As New SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlCommand(strSQL, conConnection)
                    ' The key is bound as BigInt, matching the Long that the identity-returning
                    ' overloads produce.
                    cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                    cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                    cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                    cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                    cmdCmd.ExecuteNonQuery()
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This INSERT method uses an existing SqlConnection
    '   but does not use a transaction. It returns the new ID
    '   of the inserted row
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer) As Long
        Try
            Dim strSQL As String
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"
            ' The connection belongs to the caller and must already be open, and this method
            ' leaves it open for further calls. It must not hold a pending local transaction,
            ' because SqlClient refuses to run a command without its Transaction set on such a
            ' connection; the transaction overload covers that case.
            Using cmdCmd As New SqlCommand(strSQL, scConnection)
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using
            ' This runs on the caller's connection and therefore in the same session as the INSERT
            ' above. @@Identity reports this row's key only if no other identity-generating
            ' command ran on the connection in between.
            Using cmdCmd As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = CLng(cmdCmd.ExecuteScalar())
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Function

    '   This INSERT method uses an existing SqlConnection
    '   but does not use a transaction. It also takes
    '   a ID value to pass to the database
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            Dim strSQL As String
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipItemID, @PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"
            ' As with the other connection-sharing overloads, the caller keeps the connection open
            ' and disposes it; only the command is disposed here.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This INSERT method uses an existing SqlConnection
    '   and SqlTransaction. It returns the new ID for the row in question
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer) As Long
        Try
            Dim strSQL As String
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"

            ' Passing stTransaction enlists the command in the caller's transaction. The row
            ' becomes permanent only when the caller commits, and a rollback removes it even
            ' though its ID has already been returned.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using

            ' The identity query must carry the same transaction. Without it, SqlClient rejects
            ' the command because the connection has a pending local transaction.
            Using cmdCmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CLng(cmdCmd.ExecuteScalar())
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Function

    '   This INSERT method uses an existing SqlConnection and SqlTransaction.
    '   It doesn't return the new row's ID, but instead
    '   passes it as an additional parameter so the record will use it.
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            Dim strSQL As String
            strSQL = "INSERT INTO [iPickingSlipItem] ([PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]) " & _
                     "VALUES (@PickingSlipItemID, @PickingSlipID, @ItemID, @PickingSlipItemNote, @PickingSlipItemQty)"
            ' Like the other explicit-key overloads, this writes the caller's PickingSlipItemID
            ' inside the caller's transaction, and the commit decides whether the row persists.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Insert: Error inserting record to table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "   UPDATE methods  "

    '   This UPDATE method creates a new sql connection,
    '   it does not accept an existing connection
    '   or make use of a transaction.
    Friend Overloads Shared Sub Update(ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            ' Replaces all four data columns of the row whose key equals lngPickingSlipItemID. The
            ' rows-affected count from ExecuteNonQuery is ignored, so an ID that matches no row
            ' updates nothing and raises no error.
            Dim strSQL As String = "UPDATE [iPickingSlipItem] " & _
                                   "SET [PickingSlipID] = @PickingSlipID, " & _
                                       "[ItemID] = @ItemID, " & _
                                       "[PickingSlipItemNote] = @PickingSlipItemNote, " & _
                                       "[PickingSlipItemQty] = @PickingSlipItemQty " & _
                                   "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            ' A private connection is used, so this update commits on its own and cannot join work
            ' the caller is doing on another connection.
            Using conConnection As New SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlCommand(strSQL, conConnection)
                    cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                    cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                    cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                    cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                    cmdCmd.ExecuteNonQuery()
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This UPDATE method creates a new sql connection,
    '   it does not accept an existing connection
    '   or make use of a transaction.   This one also
    '   allows partial updating of the record
    Friend Overloads Shared Sub Update(ByVal lngPickingSlipItemID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' The partial update touches only the columns named by the caller's parameters. Every
        ' other column of the row keeps its current value.
        Dim lstUpdates As New List(Of String)
        Dim strSQL As String
        Try
            ' Each parameter name serves as both column and placeholder. For example,
            ' @PickingSlipItemQty yields [PickingSlipItemQty] = @PickingSlipItemQty, so names must
            ' equal column names apart from the leading @.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' This validation throw sits inside the Try, so it is caught below and wrapped
                ' again with the Update prefix. The final message therefore carries both texts.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With @ItemID and @PickingSlipItemQty passed, the text becomes UPDATE
            ' [iPickingSlipItem] SET [ItemID] = @ItemID, [PickingSlipItemQty] =
            ' @PickingSlipItemQty WHERE [PickingSlipItemID] = @PickingSlipItemID. With no
            ' parameters the SET list is empty, the server rejects the statement, and the error
            ' comes back wrapped.
            strSQL = "UPDATE [iPickingSlipItem] " & _
                     "SET " & String.Join(", ", lstUpdates.ToArray) & " " & _
                     "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            Using conConnection As New SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlCommand(strSQL, conConnection)
                    ' The key is bound here from lngPickingSlipItemID, separately from the
                    ' caller's array. The caller's parameters only set columns and never pick the
                    ' row.
                    cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                    ' The caller's SqlParameter objects are attached as they are, carrying
                    ' whatever type, size and value the caller gave them. No type is inferred from
                    ' the column here.
                    cmdCmd.Parameters.AddRange(aspParams)
                    cmdCmd.ExecuteNonQuery()
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This UPDATE method accepts an existing SqlConnection
    '   but does not use a transaction.
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            Dim strSQL As String = "UPDATE [iPickingSlipItem] " & _
                                   "SET [PickingSlipID] = @PickingSlipID, " & _
                                       "[ItemID] = @ItemID, " & _
                                       "[PickingSlipItemNote] = @PickingSlipItemNote, " & _
                                       "[PickingSlipItemQty] = @PickingSlipItemQty " & _
                                   "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            ' Full-row replacement on the caller's open connection, with no transaction; the
            ' connection is neither opened nor closed here.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This UPDATE method accepts an existing SqlConnection
    '   but does not use a transaction.  This one also
    '   allows partial updating of the record
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipItemID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim lstUpdates As New List(Of String)
        Dim strSQL As String
        Try
            ' Same name-to-column mapping as the self-connecting partial update: a name must start
            ' with @, and the text after it must be a real column.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Columns are joined with ", " in the order the caller passed the parameters. That
            ' order has no effect on the result.
            strSQL = "UPDATE [iPickingSlipItem] " & _
                     "SET " & String.Join(", ", lstUpdates.ToArray) & " " & _
                     "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            ' The caller's connection must be open and free of a pending transaction, as with the
            ' other non-transaction overloads.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.AddRange(aspParams)
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This UPDATE method accepts an existing SqlConnection
    '   and an SqlTransaction.
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipItemID As Long, ByVal lngPickingSlipID As Long, ByVal lngItemID As Long, ByVal strPickingSlipItemNote As String, ByVal intPickingSlipItemQty As Integer)
        Try
            Dim strSQL As String = "UPDATE [iPickingSlipItem] " & _
                                   "SET [PickingSlipID] = @PickingSlipID, " & _
                                       "[ItemID] = @ItemID, " & _
                                       "[PickingSlipItemNote] = @PickingSlipItemNote, " & _
                                       "[PickingSlipItemQty] = @PickingSlipItemQty " & _
                                   "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            ' The update joins the caller's transaction, so its effect on the row is visible to
            ' other sessions only after the caller commits.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                cmdCmd.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCmd.Parameters.Add("@PickingSlipItemNote", SqlDbType.NVarChar).Value = strPickingSlipItemNote
                cmdCmd.Parameters.Add("@PickingSlipItemQty", SqlDbType.Int).Value = intPickingSlipItemQty
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

    '   This UPDATE method accepts an existing SqlConnection
    '   and an SqlTransaction.  This one also allows partial
    '   updating of the record
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipItemID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim lstUpdates As New List(Of String)
        Dim strSQL As String
        Try
            ' Same mapping as the other partial updates. A bad name raises an
            ' ApplicationException, which is caught and wrapped again with the Update prefix.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstUpdates.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            strSQL = "UPDATE [iPickingSlipItem] " & _
                     "SET " & String.Join(", ", lstUpdates.ToArray) & " " & _
                     "WHERE [PickingSlipItemID] = @PickingSlipItemID"
            ' Both the generated SET list and the key filter run inside stTransaction. A rollback
            ' undoes every column changed here.
            Using cmdCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdCmd.Parameters.Add("@PickingSlipItemID", SqlDbType.BigInt).Value = lngPickingSlipItemID
                cmdCmd.Parameters.AddRange(aspParams)
                cmdCmd.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.Update: Error updating record in table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region "   SELECT methods  "

    '   This function accepts no parameters, reads every record
    '   in the table and returns the first datarow
    '   (this is a VERY dangerous function to call)
    Friend Shared Function GetDataRow() As clsDriPickingSlipItem
        Try
            ' There is no WHERE clause, so the adapter loads every row of the table before the
            ' first one is taken; the cost grows with the table's size. Without ORDER BY, which
            ' row comes first is not defined.
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"
            Using conConnection As New SqlClient.SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlClient.SqlCommand(strSQL, conConnection)
                    Using daDataAdapter As New SqlClient.SqlDataAdapter(cmdCmd)
                        Using tblTable As New clsDtiPickingSlipItem
                            ' Fill opens no connection of its own here, because the connection is
                            ' already open. It copies all result rows into tblTable.
                            daDataAdapter.Fill(tblTable)
                            If tblTable.Rows.Count > 0 Then
                                ' Rows(0) is cast to clsDriPickingSlipItem, so the table class
                                ' must create rows of that type. When the table is empty, the
                                ' function is never assigned and returns Nothing, and callers must
                                ' test for that.
                                GetDataRow = CType(tblTable.Rows(0), clsDriPickingSlipItem)
                            End If
                        End Using
                    End Using
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Function

    '   This function accepts several parameters and returns the first
    '   datarow of the records in the table that have matching fields
    '   to the parameters passed
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriPickingSlipItem
        Dim strSQL As String
        Try
            Dim lstFilters As New List(Of String)
            strSQL = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"
            ' Each parameter becomes one equality filter on the column of the same name. Trim
            ' removes @ from both ends of the name, while the update methods strip only the front.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @PickingSlipID with value 7 produces the filter [PickingSlipID] =
                ' @PickingSlipID, which matches rows whose PickingSlipID is 7.
                lstFilters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Filters are joined with AND, so each parameter narrows the match; @PickingSlipID = 7
            ' and @ItemID = 3 select only rows matching both. With no parameters, no WHERE is
            ' added and the call reads the whole table, like the parameterless overload.
            If lstFilters.Count > 0 Then strSQL = String.Concat(strSQL, " WHERE ", Join(lstFilters.ToArray, " AND "))
            Using conConnection As New SqlClient.SqlConnection(gConnectionString)
                conConnection.Open()
                Using cmdCmd As New SqlClient.SqlCommand(strSQL, conConnection)
                    ' The caller's parameters bind by name to the placeholders generated above. A
                    ' DBNull value compares with = and matches no rows under the default
                    ' ANSI_NULLS setting.
                    cmdCmd.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlClient.SqlDataAdapter(cmdCmd)
                        Using tblTable As New clsDtiPickingSlipItem
                            daDataAdapter.Fill(tblTable)
                            If tblTable.Rows.Count > 0 Then
                                ' Only the first matching row is returned, even when several
                                ' match. If none match, the result is Nothing.
                                GetDataRow = CType(tblTable.Rows(0), clsDriPickingSlipItem)
                            End If
                        End Using
                    End Using
                End Using
                conConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
