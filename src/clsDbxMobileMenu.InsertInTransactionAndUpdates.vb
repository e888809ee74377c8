' Writes rows of the xMobileMenu table through ADO.NET: one Insert that runs inside a caller's
' transaction, and six Update overloads that rewrite the row whose MobileMenuID matches. The
' Update overloads come in three connection modes: opening and closing their own connection from
' gConnectionString, using a caller's open connection, or using a connection plus its transaction.
' Each mode has a full-column form taking one Nullable argument per column, and a partial form
' taking a ParamArray of SqlParameter whose names choose the columns to set. Nullable arguments
' without a value are stored as database NULL. Every method wraps any failure except
' ThreadAbortException in an ApplicationException naming the method and table, and keeps the
' original exception as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxMobileMenu

#Region "Insert"

    '------------------------------------------------------------------------------------------------------------
    ' Create a new record in the database
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, _
                                             guidMobileMenuID As Guid, _
                                             decPrivilegeID As System.Nullable(Of Decimal), _
                                             blnMobileMenuViewJob As System.Nullable(Of Boolean), _
                                             blnMobileMenuNewJob As System.Nullable(Of Boolean), _
                                             blnMobileMenuReceive As System.Nullable(Of Boolean), _
                                             blnMobileMenuRemove As System.Nullable(Of Boolean), _
                                             blnMobileMenuCheckIn As System.Nullable(Of Boolean), _
                                             blnMobileMenuCheckOut As System.Nullable(Of Boolean), _
                                             blnMobileMenuMove As System.Nullable(Of Boolean), _
                                             blnMobileMenuStocktake As System.Nullable(Of Boolean), _
                                             blnMobileMenuAdmin As System.Nullable(Of Boolean))
        ' Insert needs a connection that is already open and the transaction begun on it. The
        ' command is bound to both, so the new row becomes permanent only when the caller commits
        ' stTransaction, and a rollback by the caller removes it. The MobileMenuID comes from the
        ' caller and is not generated or checked for existence here.
        Try
            '-----------------------------------------------
            ' Inset the record
            '-----------------------------------------------
            Const strSql As String = "INSERT INTO [xMobileMenu] (" & _
                                                    "[MobileMenuID], " & _
                                                    "[PrivilegeID], " & _
                                                    "[MobileMenuViewJob], " & _
                                                    "[MobileMenuNewJob], " & _
                                                    "[MobileMenuReceive], " & _
                                                    "[MobileMenuRemove], " & _
                                                    "[MobileMenuCheckIn], " & _
                                                    "[MobileMenuCheckOut], " & _
                                                    "[MobileMenuMove], " & _
                                                    "[MobileMenuStocktake], " & _
                                                    "[MobileMenuAdmin]) " & _
                                               "VALUES (" & _
                                                    "@MobileMenuID, " & _
                                                    "@PrivilegeID, " & _
                                                    "@MobileMenuViewJob, " & _
                                                    "@MobileMenuNewJob, " & _
                                                    "@MobileMenuReceive, " & _
                                                    "@MobileMenuRemove, " & _
                                                    "@MobileMenuCheckIn, " & _
                                                    "@MobileMenuCheckOut, " & _
                                                    "@MobileMenuMove, " & _
                                                    "@MobileMenuStocktake, " & _
                                                    "@MobileMenuAdmin)"
            ' Values go in as typed parameters rather than being pasted into the SQL text, so the
            ' constant statement is identical on every call. Each of the eleven placeholders in
            ' VALUES must receive exactly one parameter below, with the same name, or SQL Server
            ' reports an undeclared variable.
            Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)


                ' Setup parameters and execute query
                cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                ' Each Nullable argument is mapped the same way. When HasValue is False it becomes
                ' DBNull.Value, which stores NULL; a parameter value of Nothing would be treated
                ' by SqlClient as not supplied rather than as NULL. When a value is present, the
                ' boxed Decimal or Boolean is sent.
                If Not decPrivilegeID.HasValue Then
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
                End If

                ' The nine menu flags are Bit parameters. True, False and no value map to 1, 0 and
                ' NULL in the matching column. For example, blnMobileMenuMove = True is written as
                ' 1, so a caller who wants an explicit "off" must pass False, not Nothing.
                If Not blnMobileMenuViewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = blnMobileMenuViewJob
                End If

                If Not blnMobileMenuNewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = blnMobileMenuNewJob
                End If

                If Not blnMobileMenuReceive.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = blnMobileMenuReceive
                End If

                If Not blnMobileMenuRemove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = blnMobileMenuRemove
                End If

                If Not blnMobileMenuCheckIn.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = blnMobileMenuCheckIn
                End If

                If Not blnMobileMenuCheckOut.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = blnMobileMenuCheckOut
                End If

                If Not blnMobileMenuMove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = blnMobileMenuMove
                End If

                If Not blnMobileMenuStocktake.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = blnMobileMenuStocktake
                End If

                If Not blnMobileMenuAdmin.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = blnMobileMenuAdmin
                End If

                ' The affected-row count returned by ExecuteNonQuery is not used. Success is
                ' judged only by the absence of an exception, such as a key or constraint
                ' violation raised by the server.
                cmdDb.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that a thread being aborted does not
            ' look like an ordinary data error produced by the wrapping catch below.
            Throw
        Catch ex As Exception
            ' Any other failure, whether in parameter setup or on the server, is rethrown as an
            ' ApplicationException whose message puts the method and table in front of the
            ' original text; the original exception stays reachable through InnerException.
            ' Nothing is rolled back here, so the caller decides what happens to stTransaction.
            Throw New ApplicationException("clsDbxMobileMenu.Insert: Error inserting record to table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region "Update"

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record using a new database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(guidMobileMenuID As Guid, _
                             decPrivilegeID As System.Nullable(Of Decimal), _
                             blnMobileMenuViewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuNewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuReceive As System.Nullable(Of Boolean), _
                             blnMobileMenuRemove As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckIn As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckOut As System.Nullable(Of Boolean), _
                             blnMobileMenuMove As System.Nullable(Of Boolean), _
                             blnMobileMenuStocktake As System.Nullable(Of Boolean), _
                             blnMobileMenuAdmin As System.Nullable(Of Boolean))
        ' This overload owns the whole connection lifetime, so it cannot join a caller's
        ' transaction. It writes every column, so any argument left as Nothing clears that column
        ' to NULL rather than keeping the stored value.
        Try
            '-----------------------------------------------
            ' Update the record
            '-----------------------------------------------
            Const strSql As String = "UPDATE [xMobileMenu] SET " & _
                                            "[PrivilegeID] = @PrivilegeID, " & _
                                            "[MobileMenuViewJob] = @MobileMenuViewJob, " & _
                                            "[MobileMenuNewJob] = @MobileMenuNewJob, " & _
                                            "[MobileMenuReceive] = @MobileMenuReceive, " & _
                                            "[MobileMenuRemove] = @MobileMenuRemove, " & _
                                            "[MobileMenuCheckIn] = @MobileMenuCheckIn, " & _
                                            "[MobileMenuCheckOut] = @MobileMenuCheckOut, " & _
                                            "[MobileMenuMove] = @MobileMenuMove, " & _
                                            "[MobileMenuStocktake] = @MobileMenuStocktake, " & _
                                            "[MobileMenuAdmin] = @MobileMenuAdmin" & _
                                       " WHERE [MobileMenuID] = @MobileMenuID"
            ' gConnectionString is read at call time. The Using block disposes the connection even
            ' when an exception skips the explicit Close further down.
            Using scConnection As New SqlConnection(gConnectionString)
                ' The connection must open before the command can run. A failure to connect lands
                ' in the general catch and is wrapped exactly like a query error.
                scConnection.Open()

                ' No transaction is passed, so the UPDATE commits on its own as soon as it
                ' executes.
                Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection)

                    ' Setup parameters and execute query
                    cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                    ' This uses the same Nothing-to-NULL mapping as Insert. Each of the ten SET
                    ' columns gets a value on every call, so this form replaces the whole row
                    ' except its ID.
                    If Not decPrivilegeID.HasValue Then
                        cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
                    End If

                    If Not blnMobileMenuViewJob.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = blnMobileMenuViewJob
                    End If

                    If Not blnMobileMenuNewJob.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = blnMobileMenuNewJob
                    End If

                    If Not blnMobileMenuReceive.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = blnMobileMenuReceive
                    End If

                    If Not blnMobileMenuRemove.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = blnMobileMenuRemove
                    End If

                    If Not blnMobileMenuCheckIn.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = blnMobileMenuCheckIn
                    End If

                    If Not blnMobileMenuCheckOut.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = blnMobileMenuCheckOut
                    End If

                    If Not blnMobileMenuMove.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = blnMobileMenuMove
                    End If

                    If Not blnMobileMenuStocktake.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = blnMobileMenuStocktake
                    End If

                    If Not blnMobileMenuAdmin.HasValue Then
                        cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = blnMobileMenuAdmin
                    End If

                    ' A MobileMenuID that matches no row updates zero rows. Because the count is
                    ' discarded, the call still returns normally in that case.
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close ends the connection on the success path; when an exception is thrown, the
                ' Using disposal releases it instead.
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Re-raised untouched so that abort handling higher up still sees the original
            ' exception type.
            Throw
        Catch ex As Exception
            ' The message reads "clsDbxMobileMenu.Update: Error updating record in table
            ' "xMobileMenu": " followed by the inner message, and it is identical for all six
            ' Update overloads. The stack trace or InnerException is what tells them apart.
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record using a new database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(guidMobileMenuID As Guid, ParamArray aspParams() As SqlParameter)
        ' The partial form updates only the columns named by the supplied parameters. Each
        ' SqlParameter name, with its leading @ removed, is used as the column name, so the caller
        ' controls which columns change and every other column keeps its stored value.
        Try
            ' lstFields collects one "[column] = @parameter" fragment for each supplied parameter,
            ' in argument order.
            Dim lstFields As New List(Of String)

            ' Build SQL fields to update
            For Each paramTemp As SqlParameter In aspParams
                ' The leading @ is required because the same name serves both as the SQL
                ' placeholder and, once stripped, as the column name. A name such as
                ' MobileMenuMove without @ would produce a placeholder that SQL Server cannot
                ' bind.
                If Not paramTemp.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the general catch wraps it
                    ' again. The caller therefore sees the "clsDbxMobileMenu.Update: Error
                    ' updating record" prefix followed by this text. It is thrown before any
                    ' connection is opened.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & paramTemp.ParameterName)
                End If

                ' For example, @MobileMenuAdmin yields "[MobileMenuAdmin] = @MobileMenuAdmin".
                ' TrimStart removes every leading @, so "@@X" would give "[X] = @@X". Passing
                ' @PrivilegeID and @MobileMenuMove builds "UPDATE [xMobileMenu] SET [PrivilegeID]
                ' = @PrivilegeID, [MobileMenuMove] = @MobileMenuMove WHERE [MobileMenuID] =
                ' @MobileMenuID".
                lstFields.Add("[" & paramTemp.ParameterName.TrimStart("@"c) & "] = " & paramTemp.ParameterName)
            Next

            ' Build UPDATE SQL command
            Dim strSql As String = "UPDATE [xMobileMenu] SET " & String.Join(", ", lstFields.ToArray) & _
                                    " WHERE [MobileMenuID] = @MobileMenuID"

            ' Update the record
            Using scConnection As New SqlConnection(gConnectionString)
                ' The SQL text is fully built, and every name has been checked for its @ prefix,
                ' before this connection opens. With an empty aspParams, the join is empty and the
                ' text becomes "SET  WHERE", which the server rejects at ExecuteNonQuery; that
                ' failure surfaces as a wrapped ApplicationException.
                scConnection.Open()

                ' Callers must not pass a parameter named @MobileMenuID, because that name is
                ' added here for the WHERE clause. This method sets no type, size or Value on the
                ' caller's parameters, so a caller wanting NULL must set Value to DBNull.Value.
                Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Add main WHERE parameter
                    cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                    ' Add field parameters and execute query
                    cmdDb.Parameters.AddRange(aspParams)
                    ' AddRange attaches the caller's SqlParameter objects themselves to this
                    ' command's collection, not copies. SqlClient refuses to add a parameter that
                    ' already belongs to another command's collection, so each call needs
                    ' parameter objects that are not held elsewhere.
                    cmdDb.ExecuteNonQuery()
                End Using

                ' Close ends the connection on the success path; on failure, the enclosing Using
                ' disposes it.
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Covers the @-prefix error thrown above as well as connection and SQL failures, all
            ' under the same Update message prefix.
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record with an open database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(scConnection As SqlConnection, _
                             guidMobileMenuID As Guid, _
                             decPrivilegeID As System.Nullable(Of Decimal), _
                             blnMobileMenuViewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuNewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuReceive As System.Nullable(Of Boolean), _
                             blnMobileMenuRemove As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckIn As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckOut As System.Nullable(Of Boolean), _
                             blnMobileMenuMove As System.Nullable(Of Boolean), _
                             blnMobileMenuStocktake As System.Nullable(Of Boolean), _
                             blnMobileMenuAdmin As System.Nullable(Of Boolean))
        ' Unlike the first full-column Update, this one uses the caller's connection as it is. The
        ' connection must already be open, and it is neither opened nor closed here, so its
        ' lifetime stays with the caller.
        Try
            '-----------------------------------------------
            ' Update the record
            '-----------------------------------------------
            Const strSql As String = "UPDATE [xMobileMenu] SET " & _
                                            "[PrivilegeID] = @PrivilegeID, " & _
                                            "[MobileMenuViewJob] = @MobileMenuViewJob, " & _
                                            "[MobileMenuNewJob] = @MobileMenuNewJob, " & _
                                            "[MobileMenuReceive] = @MobileMenuReceive, " & _
                                            "[MobileMenuRemove] = @MobileMenuRemove, " & _
                                            "[MobileMenuCheckIn] = @MobileMenuCheckIn, " & _
                                            "[MobileMenuCheckOut] = @MobileMenuCheckOut, " & _
                                            "[MobileMenuMove] = @MobileMenuMove, " & _
                                            "[MobileMenuStocktake] = @MobileMenuStocktake, " & _
                                            "[MobileMenuAdmin] = @MobileMenuAdmin" & _
                                       " WHERE [MobileMenuID] = @MobileMenuID"
            ' No transaction is attached. If the caller has a local transaction pending on
            ' scConnection, SqlClient refuses to execute a command that lacks that transaction, so
            ' in that situation the overload taking stTransaction must be used instead.
            Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection)

                ' Setup parameters and execute query
                cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                ' NULL mapping is the same as in the other full-column forms, so omitted values
                ' clear their columns.
                If Not decPrivilegeID.HasValue Then
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
                End If

                If Not blnMobileMenuViewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = blnMobileMenuViewJob
                End If

                If Not blnMobileMenuNewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = blnMobileMenuNewJob
                End If

                If Not blnMobileMenuReceive.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = blnMobileMenuReceive
                End If

                If Not blnMobileMenuRemove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = blnMobileMenuRemove
                End If

                If Not blnMobileMenuCheckIn.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = blnMobileMenuCheckIn
                End If

                If Not blnMobileMenuCheckOut.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = blnMobileMenuCheckOut
                End If

                If Not blnMobileMenuMove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = blnMobileMenuMove
                End If

                If Not blnMobileMenuStocktake.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = blnMobileMenuStocktake
                End If

                If Not blnMobileMenuAdmin.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = blnMobileMenuAdmin
                End If

                ' The statement commits on its own, and the row count is ignored as in the other
                ' overloads.
                cmdDb.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapping leaves scConnection open and usable, because this method never owned it.
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record with an open database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(scConnection As SqlConnection, guidMobileMenuID As Guid, ParamArray aspParams() As SqlParameter)
        ' This uses the same column-selection scheme as the partial Update that opens its own
        ' connection, but it runs on the caller's already open connection without a transaction.
        Try
            Dim lstFields As New List(Of String)

            ' Build SQL fields to update
            For Each paramTemp As SqlParameter In aspParams
                If Not paramTemp.ParameterName.StartsWith("@") Then
                    ' Thrown before any command is created, so nothing has been sent to the server
                    ' when a name is rejected.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & paramTemp.ParameterName)
                End If

                ' Fragments follow the order of aspParams, and each one pairs a column with the
                ' placeholder of the same spelling.
                lstFields.Add("[" & paramTemp.ParameterName.TrimStart("@"c) & "] = " & paramTemp.ParameterName)
            Next

            ' Build UPDATE SQL command
            Dim strSql As String = "UPDATE [xMobileMenu] SET " & String.Join(", ", lstFields.ToArray) & _
                                    " WHERE [MobileMenuID] = @MobileMenuID"

            ' Create command
            Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection)
                ' Add main WHERE parameter
                cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                ' Add field parameters and execute query
                cmdDb.Parameters.AddRange(aspParams)
                ' This runs on scConnection in whatever state the caller left it. A closed
                ' connection, or one with a pending transaction, makes this call fail, and that
                ' failure is wrapped below.
                cmdDb.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record with an open database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, _
                             guidMobileMenuID As Guid, _
                             decPrivilegeID As System.Nullable(Of Decimal), _
                             blnMobileMenuViewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuNewJob As System.Nullable(Of Boolean), _
                             blnMobileMenuReceive As System.Nullable(Of Boolean), _
                             blnMobileMenuRemove As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckIn As System.Nullable(Of Boolean), _
                             blnMobileMenuCheckOut As System.Nullable(Of Boolean), _
                             blnMobileMenuMove As System.Nullable(Of Boolean), _
                             blnMobileMenuStocktake As System.Nullable(Of Boolean), _
                             blnMobileMenuAdmin As System.Nullable(Of Boolean))
        ' In this transactional full-column update, the command is enlisted in stTransaction on
        ' scConnection. The change becomes permanent only after the caller commits, and it is
        ' undone if the caller rolls back.
        Try
            '-----------------------------------------------
            ' Update the record
            '-----------------------------------------------
            Const strSql As String = "UPDATE [xMobileMenu] SET " & _
                                            "[PrivilegeID] = @PrivilegeID, " & _
                                            "[MobileMenuViewJob] = @MobileMenuViewJob, " & _
                                            "[MobileMenuNewJob] = @MobileMenuNewJob, " & _
                                            "[MobileMenuReceive] = @MobileMenuReceive, " & _
                                            "[MobileMenuRemove] = @MobileMenuRemove, " & _
                                            "[MobileMenuCheckIn] = @MobileMenuCheckIn, " & _
                                            "[MobileMenuCheckOut] = @MobileMenuCheckOut, " & _
                                            "[MobileMenuMove] = @MobileMenuMove, " & _
                                            "[MobileMenuStocktake] = @MobileMenuStocktake, " & _
                                            "[MobileMenuAdmin] = @MobileMenuAdmin" & _
                                       " WHERE [MobileMenuID] = @MobileMenuID"
            ' stTransaction must belong to scConnection. SqlClient rejects a transaction taken
            ' from a different connection when the command executes, and that rejection is wrapped
            ' like any other error.
            Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                ' Setup parameters and execute query
                cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                ' Ten SET columns are rewritten, and any Nothing argument becomes NULL within the
                ' transaction.
                If Not decPrivilegeID.HasValue Then
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
                End If

                If Not blnMobileMenuViewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuViewJob", SqlDbType.Bit).Value = blnMobileMenuViewJob
                End If

                If Not blnMobileMenuNewJob.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuNewJob", SqlDbType.Bit).Value = blnMobileMenuNewJob
                End If

                If Not blnMobileMenuReceive.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuReceive", SqlDbType.Bit).Value = blnMobileMenuReceive
                End If

                If Not blnMobileMenuRemove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuRemove", SqlDbType.Bit).Value = blnMobileMenuRemove
                End If

                If Not blnMobileMenuCheckIn.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckIn", SqlDbType.Bit).Value = blnMobileMenuCheckIn
                End If

                If Not blnMobileMenuCheckOut.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuCheckOut", SqlDbType.Bit).Value = blnMobileMenuCheckOut
                End If

                If Not blnMobileMenuMove.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuMove", SqlDbType.Bit).Value = blnMobileMenuMove
                End If

                If Not blnMobileMenuStocktake.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuStocktake", SqlDbType.Bit).Value = blnMobileMenuStocktake
                End If

                If Not blnMobileMenuAdmin.HasValue Then
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdDb.Parameters.Add("@MobileMenuAdmin", SqlDbType.Bit).Value = blnMobileMenuAdmin
                End If

                ' This can be combined with Insert and other writes in the same transaction and
                ' committed as one unit. No rollback is attempted here when it fails; the caller
                ' must roll back or commit stTransaction.
                cmdDb.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Updates a record with an open database connection
    '------------------------------------------------------------------------------------------------------------
    Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, guidMobileMenuID As Guid, ParamArray aspParams() As SqlParameter)
        ' This transactional partial update combines the column-selection rules of the ParamArray
        ' forms with the caller's connection and transaction, so only the named columns change,
        ' and only when the caller commits.
        Try
            Dim lstFields As New List(Of String)

            ' Build SQL fields to update
            For Each paramTemp As SqlParameter In aspParams
                ' Checked before any SQL is sent, so a bad name leaves the transaction without a
                ' partial write from this call.
                If Not paramTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & paramTemp.ParameterName)
                End If

                ' For example, a Bit parameter named @MobileMenuStocktake with Value False adds
                ' "[MobileMenuStocktake] = @MobileMenuStocktake" and, once executed, writes 0 to
                ' that single column.
                lstFields.Add("[" & paramTemp.ParameterName.TrimStart("@"c) & "] = " & paramTemp.ParameterName)
            Next

            ' Build UPDATE SQL command
            Dim strSql As String = "UPDATE [xMobileMenu] SET " & String.Join(", ", lstFields.ToArray) & _
                                    " WHERE [MobileMenuID] = @MobileMenuID"

            ' Create command
            Using cmdDb As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' Add main WHERE parameter
                cmdDb.Parameters.Add("@MobileMenuID", SqlDbType.UniqueIdentifier).Value = guidMobileMenuID

                ' Add field parameters and execute query
                cmdDb.Parameters.AddRange(aspParams)
                ' Executed inside stTransaction, so the partial change commits or rolls back
                ' together with the caller's other work.
                cmdDb.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped exception leaves stTransaction untouched; whether to roll back is left
            ' to the caller.
            Throw New ApplicationException("clsDbxMobileMenu.Update: Error updating record in table ""xMobileMenu"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
