' Writes rows of the ilnkTaskItems table in SQL Server through ADO.NET, using six Insert overloads
' and one Update. The Insert overloads vary on two axes. The first is where the connection comes
' from: a fresh one opened from ApplicationVariables.gConnectionString, an open connection the
' caller owns, or that connection plus a transaction. The second is who picks the row key: a new
' Guid made and returned here, or one passed in. Every method binds the same seven named
' parameters, stores NULL for any Nullable argument without a value, and runs the statement once
' with ExecuteNonQuery. No state is kept between calls, and every failure except a thread abort
' reaches the caller as an ApplicationException that wraps the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbilnkTaskItems

#Region "Insert Method"

    ''' <summary>
    ''' Inserts one row on a connection of its own and returns the key it generated. The caller
    ''' needs nothing open beforehand. Because the connection string is read on each call and no
    ''' transaction is involved, the row is committed by itself and cannot join work the caller is
    ''' doing elsewhere.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    ) As System.Guid

        Dim strSQL As String
        ' Holds the generated key until after the Try block; since it is returned only when no
        ' exception escaped, a caller never receives a key for a row that failed to insert.
        Dim guidilnkTaskItemsID As System.Guid
        Try
            ' Column and parameter lists line up one to one and all seven columns are always
            ' written, so through this statement a column can only be set to a value or to NULL,
            ' never left for a database default to fill.
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            ' The key is made on the client before the round trip, which is what lets the method
            ' return it without reading anything back from the server.
            guidilnkTaskItemsID = System.Guid.NewGuid()
            ' Using disposes the connection even when Open or ExecuteNonQuery throws, so the
            ' failure path does not leave it open.
            Using cnNew As New SqlConnection(ApplicationVariables.gConnectionString)
                cnNew.Open()
                Using cmCommand As New SqlCommand(strSQL, cnNew)
                    ' SqlClient matches parameters by name, so the order of these Add calls does
                    ' not have to follow the column order in the statement.
                    cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                    ' Pattern repeated for each nullable argument: without a value the parameter
                    ' gets DBNull.Value and the column stores NULL; with a value the Nullable is
                    ' boxed as its underlying value. For example decItemID = Nothing gives @ItemID
                    ' = DBNull and a NULL ItemID, while intlnkTaskItemsPicked = 3 binds
                    ' @lnkTaskItemsPicked as the Int 3.
                    If guidTaskID.HasValue = False Then
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If decItemID.HasValue = False Then
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                    End If
                    If declnkTaskItemsQuantity.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                    End If
                    If blnlnkTaskItemsIsActive.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                    End If
                    If dtlnkTaskItemsDate.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' A DateTime outside the range that SQL Server's datetime type accepts
                        ' fails when the command runs, and reaches the caller as the
                        ' ApplicationException built below.
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                    End If
                    If intlnkTaskItemsPicked.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                    End If
                    ' The affected-row count returned here is not used; success is signalled only
                    ' by the absence of an exception.
                    cmCommand.ExecuteNonQuery()
                End Using
                ' Close ends the connection on the success path; End Using disposes it anyway,
                ' which is what covers the paths where an exception skips this line.
                cnNew.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is rather than wrapped, so it keeps its own type and
            ' callers that catch ApplicationException do not mistake it for a database error.
            Throw
        Catch ex As Exception
            ' Every other failure, from opening the connection to a rejection by the server, is
            ' wrapped with the method name, the table and the original text, and the original
            ' stays reachable through InnerException. A server message M becomes:
            ' clsDbilnkTaskItems.Insert: Error inserting record to table "ilnkTaskItems": M.
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try
        ' Reached only when the insert completed, so the returned Guid identifies a row written by
        ' this call.
        Return guidilnkTaskItemsID

    End Function

    ''' <summary>
    ''' Same self-contained insert, except that the caller supplies the key and so already holds it,
    ''' which is why nothing is returned. Whether a repeated ID is refused depends on the table's
    ''' constraints; any refusal arrives as ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert( _
         ByVal guidilnkTaskItemsID As System.Guid, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    )

        Dim strSQL As String
        Try
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            Using cnNew As New SqlConnection(ApplicationVariables.gConnectionString)
                ' If Open fails, the catch below reports it as an insert error even though no
                ' INSERT was attempted.
                cnNew.Open()
                Using cmCommand As New SqlCommand(strSQL, cnNew)
                    ' The caller's key is bound exactly as given, with no check here; the server
                    ' alone decides whether it is acceptable.
                    cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                    If guidTaskID.HasValue = False Then
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If decItemID.HasValue = False Then
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                    End If
                    If declnkTaskItemsQuantity.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                    End If
                    If blnlnkTaskItemsIsActive.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                    End If
                    If dtlnkTaskItemsDate.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                    End If
                    If intlnkTaskItemsPicked.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                    End If
                    cmCommand.ExecuteNonQuery()
                End Using
                cnNew.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All six Insert overloads share this message prefix, so the text alone does not tell
            ' which overload failed.
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts through a connection the caller owns and returns the new key. The connection is
    ''' neither opened nor closed here, so it must already be open, and it stays open afterwards for
    ''' further calls. The command carries no transaction, so if the caller has begun one on this
    ''' connection, SqlClient refuses to run the command; use the transactional overload in that
    ''' case.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    ) As System.Guid

        Dim strSQL As String
        Dim guidilnkTaskItemsID As System.Guid
        Try
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            guidilnkTaskItemsID = System.Guid.NewGuid()
            ' Only the command is disposed at End Using; the connection belongs to the caller and
            ' is left as it was, even on failure.
            Using cmCommand As New SqlCommand(strSQL, scConnection)
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                If guidTaskID.HasValue = False Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID.HasValue = False Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                End If
                If declnkTaskItemsQuantity.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                If dtlnkTaskItemsDate.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If
                ' On a connection that is not open, ExecuteNonQuery throws
                ' InvalidOperationException, which the catch below turns into ApplicationException
                ' like any other error.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try
        ' As in the self-connecting overload, this is reached only after the insert ran, so a key
        ' is never handed out for a failed row.
        Return guidilnkTaskItemsID

    End Function

    ''' <summary>
    ''' Caller-owned connection and caller-supplied key together, for code that manages both the
    ''' connection's lifetime and the row IDs itself. The preconditions match the previous overload:
    ''' the connection must be open and must have no active transaction.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidilnkTaskItemsID As System.Guid, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    )

        Dim strSQL As String
        Try
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            ' Nothing here inspects the caller's connection before the command runs; any problem
            ' with its state surfaces only at ExecuteNonQuery.
            Using cmCommand As New SqlCommand(strSQL, scConnection)
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                If guidTaskID.HasValue = False Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID.HasValue = False Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                End If
                If declnkTaskItemsQuantity.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                If dtlnkTaskItemsDate.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If
                ' The caller's connection stays open after this call, whether it succeeds or
                ' fails.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts inside the caller's transaction and returns the new key. The row becomes permanent
    ''' only when the caller commits stTransaction and disappears if it rolls back, so the returned
    ''' ID refers to a stored row only after that commit. stTransaction must belong to scConnection,
    ''' and the connection must be open.
    ''' </summary>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    ) As System.Guid

        Dim strSQL As String
        Dim guidilnkTaskItemsID As System.Guid
        Try
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            ' The key exists on the client even if the transaction is later rolled back, so
            ' holding it does not prove the row survived.
            guidilnkTaskItemsID = System.Guid.NewGuid()
            ' Passing the transaction enlists the command in it; SqlClient requires this whenever
            ' the connection has a pending local transaction.
            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                If guidTaskID.HasValue = False Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID.HasValue = False Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                End If
                If declnkTaskItemsQuantity.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                If dtlnkTaskItemsDate.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If
                ' The method neither commits nor rolls back stTransaction, on success or on
                ' failure; ending the transaction is left to the caller.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try
        ' The returned key is meaningful to other commands on the same transaction right away, and
        ' to other connections only after commit.
        Return guidilnkTaskItemsID

    End Function

    ''' <summary>
    ''' Transactional insert with a caller-supplied key. Used together with the other transactional
    ''' call, it lets several rows with known IDs be written and then committed or rolled back as
    ''' one unit.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidilnkTaskItemsID As System.Guid, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    )

        Dim strSQL As String
        Try
            strSQL = "INSERT INTO [ilnkTaskItems] ([ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked]) VALUES (@ilnkTaskItemsID, @TaskID, @ItemID, @lnkTaskItemsQuantity, @lnkTaskItemsIsActive, @lnkTaskItemsDate, @lnkTaskItemsPicked)"
            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Because the caller chose this ID, a clash with an existing row appears only at
                ' ExecuteNonQuery and is wrapped like every other error, while the transaction
                ' remains the caller's to end.
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                If guidTaskID.HasValue = False Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID.HasValue = False Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                End If
                If declnkTaskItemsQuantity.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                If dtlnkTaskItemsDate.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked.HasValue = False Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If
                cmCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Insert: Error inserting record to table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Update Method"

    ''' <summary>
    ''' Overwrites every non-key column of the row whose ilnkTaskItemsID matches, on a connection
    ''' opened for this call. It replaces the whole row rather than part of it: an argument without
    ''' a value writes NULL into its column instead of keeping the stored value, so callers must
    ''' pass the current values of any fields they do not mean to change.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal guidilnkTaskItemsID As System.Guid, _
        ByVal guidTaskID As System.Nullable(Of System.Guid), _
        ByVal decItemID As System.Nullable(Of Decimal), _
        ByVal declnkTaskItemsQuantity As System.Nullable(Of Decimal), _
        ByVal blnlnkTaskItemsIsActive As System.Nullable(Of Boolean), _
        ByVal dtlnkTaskItemsDate As System.Nullable(Of System.DateTime), _
        ByVal intlnkTaskItemsPicked As System.Nullable(Of Integer) _
    )

        Dim strSQL As String
        Try
            ' The WHERE clause matches on the key alone. If no row has that ID, the statement
            ' affects zero rows and, because the count from ExecuteNonQuery is discarded, the
            ' method returns normally.
            strSQL = "UPDATE [ilnkTaskItems] SET [TaskID] = @TaskID, [ItemID] = @ItemID, [lnkTaskItemsQuantity] = @lnkTaskItemsQuantity, [lnkTaskItemsIsActive] = @lnkTaskItemsIsActive, [lnkTaskItemsDate] = @lnkTaskItemsDate, [lnkTaskItemsPicked] = @lnkTaskItemsPicked WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            Using cnNew As New SqlConnection(ApplicationVariables.gConnectionString)
                cnNew.Open()
                Using cmCommand As New SqlCommand(strSQL, cnNew)
                    ' The key is bound only to find the row and never appears in the SET list, so
                    ' a row's ID cannot change through this method.
                    cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                    ' Same null mapping as the inserts: blnlnkTaskItemsIsActive = Nothing sets
                    ' lnkTaskItemsIsActive to NULL, not to False.
                    If guidTaskID.HasValue = False Then
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If decItemID.HasValue = False Then
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.[Decimal]).Value = decItemID
                    End If
                    If declnkTaskItemsQuantity.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.[Decimal]).Value = declnkTaskItemsQuantity
                    End If
                    If blnlnkTaskItemsIsActive.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                    End If
                    If dtlnkTaskItemsDate.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                    End If
                    If intlnkTaskItemsPicked.HasValue = False Then
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                    End If
                    ' Runs on its own connection with no transaction, so the update commits
                    ' independently of any transaction the caller holds on another connection.
                    cmCommand.ExecuteNonQuery()
                End Using
                ' Closed explicitly only on success; End Using still disposes the connection when
                ' an exception jumps past this line.
                cnNew.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' As in the inserts, a thread abort passes through without being wrapped.
            Throw
        Catch ex As Exception
            ' Update failures carry their own prefix, which separates them from insert errors; the
            ' key is not part of the message, so the failing row has to be identified by the
            ' caller.
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
