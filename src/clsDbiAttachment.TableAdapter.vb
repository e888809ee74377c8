' Writes rows of the iAttachment table with parameterized SQL through SqlClient: inserts of an
' AttachmentID, an iTaskID and a FileLocation, and updates addressed by AttachmentID. Each insert
' comes in three connection forms: one opens and closes its own connection from gConnectionString,
' one runs on a caller-supplied connection that must already be open, and one also enlists the
' command in a caller-supplied transaction. Within each form, the Insert functions and
' InsertAutoKeys generate the key with Guid.NewGuid and hand it back (as a return value or written
' into the row), while the Insert subs and InsertManualKeys take the key from the caller. Every
' method rethrows ThreadAbortException unchanged and wraps any other failure in an
' ApplicationException whose message names the class and the table and keeps the original as
' InnerException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Threading

Friend NotInheritable Partial Class clsDbiAttachment

#Region "Insert"

    ''' <summary>
    ''' Insert a row in the table using a new connection.
    ''' </summary>
    Friend Overloads Shared Function Insert _
        ( _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        ) As Guid

        ' The column list and the three named parameters must stay in step: parameters are bound
        ' by name, so the order of the Add calls below does not matter, but every @name in this
        ' text needs a matching Add or the server rejects the batch.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        ' The key is generated on the client before any database work, so the caller gets it back
        ' without a second query; it is returned only when the insert completes without throwing.
        Dim guidAttachmentID As Guid = Guid.NewGuid

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                ' The connection is created, opened and disposed entirely inside this method and
                ' is never exposed to the caller.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = guidAttachmentID
                        ' A Guid? without a value is sent as DBNull, so iTaskID receives SQL NULL;
                        ' a parameter whose Value is left as Nothing would instead be treated by
                        ' SqlClient as not supplied and the command would fail.
                        If Not guidiTaskID.HasValue Then
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = DBNull.Value
                        Else
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = guidiTaskID
                        End If
                        ' Only Nothing becomes NULL here; an empty string is stored as an empty
                        ' NVarChar value, not as NULL.
                        If strFileLocation Is Nothing Then
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = DBNull.Value
                        Else
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = strFileLocation
                        End If
                    End With
                    ' The affected-row count is not checked; anything the server refuses, such as
                    ' a constraint violation, arrives as an exception and is handled by the Catch
                    ' blocks below.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Close returns the connection to the pool as soon as the insert is done; if an
                ' exception skips this line, the enclosing Using still closes it when it disposes
                ' the connection.
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' ThreadAbortException is passed on as is rather than wrapped, so callers and the
            ' runtime see the original exception type, and the bare Throw keeps its stack trace.
            Throw
        Catch ex As Exception
            ' Every other failure, from opening the connection to executing the statement, becomes
            ' an ApplicationException carrying the underlying message text; callers that need
            ' SqlException details such as error numbers must look at InnerException.
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

        ' Return the inserted primary key.
        Return guidAttachmentID

    End Function

    ''' <summary>
    ''' Insert a row in the table using a new connection.
    ''' </summary>
    Friend Overloads Shared Sub Insert _
        ( _
            ByVal guidAttachmentID As Guid, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        )

        ' Here the key comes from the caller instead of being generated, so choosing a value not
        ' already in the table is the caller's job; nothing checks for an existing row before the
        ' insert, and nothing is returned.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = guidAttachmentID
                        If Not guidiTaskID.HasValue Then
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = DBNull.Value
                        Else
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = guidiTaskID
                        End If
                        If strFileLocation Is Nothing Then
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = DBNull.Value
                        Else
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = strFileLocation
                        End If
                    End With
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table using a new connection.
    ''' </summary>
    Friend Overloads Shared Sub InsertAutoKeys _
        ( _
            ByVal drRow As clsDriAttachment _
        )

        ' Unlike the scalar overloads, iTaskID and FileLocation are read straight from the row
        ' object and bound without any Nothing-to-DBNull step, so whatever values the row holds go
        ' to the server unchanged.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        ' A fresh key is made on every call, regardless of any AttachmentID the row already holds;
        ' for example, a row holding key A is inserted under a new key B and ends up holding B.
        Dim guidAttachmentID As Guid = Guid.NewGuid

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = guidAttachmentID
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = drRow("iTaskID")
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = drRow("FileLocation")
                    End With
                    scCommand.ExecuteNonQuery()
                    ' The row receives the key only after ExecuteNonQuery has returned, so if the
                    ' insert throws, the row keeps whatever AttachmentID it had before the call.
                    drRow("AttachmentID") = guidAttachmentID
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.InsertAutoKeys: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Insert a row in the table using a new connection.
    ''' </summary>
    Friend Overloads Shared Sub InsertManualKeys _
        ( _
            ByVal drRow As clsDriAttachment _
        )

        ' All three values, the key included, are read from the row, so the row must already carry
        ' the AttachmentID to store; this is the row counterpart of the Insert sub that takes a
        ' caller key.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = drRow("AttachmentID")
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = drRow("iTaskID")
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = drRow("FileLocation")
                    End With
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection.
    ''' </summary>
    Friend Overloads Shared Function Insert _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        ) As Guid

        ' Runs on the caller's connection without opening, closing or disposing it, so the
        ' connection must be open before the call and stays open afterwards, which lets several
        ' calls share one connection.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Dim guidAttachmentID As Guid = Guid.NewGuid
        Try
            ' The command is created without a transaction; if the caller has begun a local
            ' transaction on this connection, SqlClient refuses to execute it and the transaction
            ' overloads further down must be used instead.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    If Not guidiTaskID.HasValue Then
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = DBNull.Value
                    Else
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = guidiTaskID
                    End If
                    If strFileLocation Is Nothing Then
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = DBNull.Value
                    Else
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = strFileLocation
                    End If
                End With
                ' Using disposes only the command; the connection belongs to the caller and is
                ' left exactly as it was.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

        ' Return the inserted primary key.
        Return guidAttachmentID

    End Function

    ''' <summary>
    ''' Insert a row in the table within a provided connection.
    ''' </summary>
    Friend Overloads Shared Sub Insert _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal guidAttachmentID As Guid, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        )

        ' Caller-chosen key on a caller-owned connection; the same binding rules as the other
        ' scalar overloads apply, with Nothing for the task id or the file location becoming SQL
        ' NULL.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    If Not guidiTaskID.HasValue Then
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = DBNull.Value
                    Else
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = guidiTaskID
                    End If
                    If strFileLocation Is Nothing Then
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = DBNull.Value
                    Else
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = strFileLocation
                    End If
                End With
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection.
    ''' </summary>
    Friend Overloads Shared Sub InsertAutoKeys _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal drRow As clsDriAttachment _
        )

        ' Generates the key in the same way as the new-connection InsertAutoKeys, but leaves
        ' opening, closing and disposing the connection to the caller.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Dim guidAttachmentID As Guid = Guid.NewGuid

        Try
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("iTaskID")
                    .Add("@FileLocation", SqlDbType.NVarChar _
                        ).Value = drRow("FileLocation")
                End With
                scCommand.ExecuteNonQuery()
                ' The write-back again follows a successful execute, so whenever this method
                ' returns normally, the row's key matches the row just written to the table.
                drRow("AttachmentID") = guidAttachmentID
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.InsertAutoKeys: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection.
    ''' </summary>
    Friend Overloads Shared Sub InsertManualKeys _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal drRow As clsDriAttachment _
        )

        ' Takes the key from the row on a caller-owned connection, which must be open and, as
        ' noted on the connection-only Insert, must have no pending local transaction.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scCommand As New SqlCommand(strSQL, scConnection)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("AttachmentID")
                    .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("iTaskID")
                    .Add("@FileLocation", SqlDbType.NVarChar _
                        ).Value = drRow("FileLocation")
                End With
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection and transaction.
    ''' </summary>
    Friend Overloads Shared Function Insert _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        ) As Guid

        ' In the transaction overloads, the command is enlisted in stTransaction, so the insert
        ' becomes permanent only when the caller commits and is undone if the caller rolls back;
        ' SqlClient requires that stTransaction belongs to scConnection and is still active.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        ' The returned key is available before commit, but it names a stored row only if the
        ' caller later commits.
        Dim guidAttachmentID As Guid = Guid.NewGuid

        Try
            Using scCommand As New SqlCommand( _
                strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    If Not guidiTaskID.HasValue Then
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = DBNull.Value
                    Else
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = guidiTaskID
                    End If
                    If strFileLocation Is Nothing Then
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = DBNull.Value
                    Else
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = strFileLocation
                    End If
                End With
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

        ' Return the inserted primary key.
        Return guidAttachmentID

    End Function

    ''' <summary>
    ''' Insert a row in the table within a provided connection and transaction.
    ''' </summary>
    Friend Overloads Shared Sub Insert _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidAttachmentID As Guid, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        )

        ' Caller-supplied key inside the caller's transaction; this method never commits or rolls
        ' back, so after a wrapped failure the caller decides what happens to stTransaction.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scCommand As New SqlCommand( _
                strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    If Not guidiTaskID.HasValue Then
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = DBNull.Value
                    Else
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = guidiTaskID
                    End If
                    If strFileLocation Is Nothing Then
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = DBNull.Value
                    Else
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = strFileLocation
                    End If
                End With
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection and transaction.
    ''' </summary>
    Friend Overloads Shared Sub InsertAutoKeys _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal drRow As clsDriAttachment _
        )

        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        ' Global.System.Guid.NewGuid is the same call as the Guid.NewGuid used elsewhere, written
        ' with the fully qualified name.
        Dim guidAttachmentID As Guid = Global.System.Guid.NewGuid

        Try
            Using scCommand As New SqlCommand( _
                strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = guidAttachmentID
                    .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("iTaskID")
                    .Add("@FileLocation", SqlDbType.NVarChar _
                        ).Value = drRow("FileLocation")
                End With
                scCommand.ExecuteNonQuery()
                ' If the caller later rolls back, the row still holds this key even though no
                ' table row with it remains, so code that rolls back should not rely on the row's
                ' AttachmentID afterwards.
                drRow("AttachmentID") = guidAttachmentID
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.InsertAutoKeys: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a row in the table within a provided connection and transaction.
    ''' </summary>
    Friend Overloads Shared Sub InsertManualKeys _
        ( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal drRow As clsDriAttachment _
        )

        ' Row-supplied key within the caller's transaction; as with every transaction overload,
        ' the outcome depends on the caller's later commit or rollback.
        Const strSQL As String _
            = "INSERT INTO [iAttachment] (" _
                & "[AttachmentID], " _
                & "[iTaskID], " _
                & "[FileLocation]" _
            & ") VALUES (@AttachmentID, @iTaskID, @FileLocation)"

        Try
            Using scCommand As New SqlCommand( _
                strSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("AttachmentID")
                    .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                        ).Value = drRow("iTaskID")
                    .Add("@FileLocation", SqlDbType.NVarChar _
                        ).Value = drRow("FileLocation")
                End With
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Insert: " _
                    & "Error inserting record to table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Update a row in the table using a new connection.
    ''' </summary>
    Friend Shared Sub Update _
        ( _
            ByVal guidAttachmentID As Guid, _
            ByVal guidiTaskID As Guid?, _
            ByVal strFileLocation As String _
        )

        ' Overwrites both non-key columns of the row matched by AttachmentID; a Nothing argument
        ' sets its column to NULL instead of leaving it unchanged, so callers must pass the
        ' current values for fields they do not mean to alter.
        Const strSQL As String _
            = "UPDATE [iAttachment] SET " _
                & "[iTaskID] = @iTaskID, " _
                & "[FileLocation] = @FileLocation " _
            & "WHERE " _
                & "[AttachmentID] = @AttachmentID"

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = guidAttachmentID
                        If Not guidiTaskID.HasValue Then
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = DBNull.Value
                        Else
                            .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                                ).Value = guidiTaskID
                        End If
                        If strFileLocation Is Nothing Then
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = DBNull.Value
                        Else
                            .Add("@FileLocation", SqlDbType.NVarChar _
                                ).Value = strFileLocation
                        End If
                    End With
                    ' The affected-row count is discarded, so an AttachmentID that matches no row
                    ' completes without any error and changes nothing.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Update: " _
                    & "Error updating record in table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a row in the table using a new connection.
    ''' </summary>
    Friend Shared Sub Update _
        ( _
            ByVal drRow As clsDriAttachment _
        )

        ' Row counterpart of the scalar Update: the row's AttachmentID selects the table row, and
        ' the row's iTaskID and FileLocation values replace the stored ones as they are, with no
        ' NULL mapping.
        Const strSQL As String _
            = "UPDATE [iAttachment] SET " _
                & "[iTaskID] = @iTaskID, " _
                & "[FileLocation] = @FileLocation " _
            & "WHERE " _
                & "[AttachmentID] = @AttachmentID"

        Try
            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = drRow("AttachmentID")
                        .Add("@iTaskID", SqlDbType.UniqueIdentifier _
                            ).Value = drRow("iTaskID")
                        .Add("@FileLocation", SqlDbType.NVarChar _
                            ).Value = drRow("FileLocation")

                    End With
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Update: " _
                    & "Error updating record in table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update a table row with a new connection.
    ''' </summary>
    Friend Shared Sub Update _
        ( _
            ByVal guidAttachmentID As Guid, _
            ByVal ParamArray aspParams() As SqlParameter _
        )

        ' Collects one "column = parameter" fragment for each supplied parameter, so that the SET
        ' clause covers only the columns the caller names, unlike the other Update overloads,
        ' which always write both columns.
        Dim istrSet As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams

                ' The check runs inside the Try, so this ApplicationException is itself caught
                ' below and rethrown wrapped, and its text appears after the Update prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If
                ' The column name is the parameter name with its leading "@" characters removed:
                ' "@FileLocation" yields "[FileLocation] = @FileLocation". TrimStart removes every
                ' leading "@", so "@@x" would give "[x] = @@x".
                istrSet.Add("[" & spParam.ParameterName.TrimStart( _
                    CChar("@")) & "] = " & spParam.ParameterName)
            Next

            ' Two parameters give, for example, "UPDATE [iAttachment] SET [iTaskID] = @iTaskID,
            ' [FileLocation] = @FileLocation WHERE [AttachmentID] = @AttachmentID"; with no
            ' parameters the SET clause is empty, the server rejects the statement, and the error
            ' arrives wrapped.
            Dim strSQL As String _
                = "UPDATE [iAttachment] SET " _
                    & String.Join(", ", istrSet.ToArray()) _
                    & " WHERE [AttachmentID] = @AttachmentID"

            Using scConnection As New SqlConnection( _
                gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    With scCommand.Parameters
                        .Add("@AttachmentID", SqlDbType.UniqueIdentifier _
                            ).Value = guidAttachmentID
                        ' The caller's own SqlParameter objects join this command's collection
                        ' with their own types and values; SqlClient rejects a SqlParameter that
                        ' is already contained in another command's collection.
                        .AddRange(aspParams)
                    End With
                    ' As in the other updates, the row count is ignored, so a key that matches no
                    ' row is not reported.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiAttachment.Update: " _
                    & "Error updating record in table ""iAttachment"": " _
                    & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
