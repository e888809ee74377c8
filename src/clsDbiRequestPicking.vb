' Writes one row to the iRequestPicking table through four Insert overloads that share the same
' fifteen-column parameterized INSERT and the same null mapping. The overloads differ in two ways.
' The first is whether the RequestPickingID is generated here with Guid.NewGuid and returned, or
' supplied by the caller. The second is whether each call opens and closes its own connection from
' ApplicationVariables.gConnectionString, or uses an already open, caller-owned connection and
' leaves it open. Each optional argument without a value, and each string that is Nothing, is sent
' as DBNull so the column is stored as NULL. Any failure other than ThreadAbortException is
' rethrown as an ApplicationException that carries the original as its inner exception.
Partial Friend NotInheritable Class clsDbiRequestPicking

#Region "Insert Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a record into the "iRequestPicking" table
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert( _
                ByVal decJobID As Nullable(Of Decimal), _
                ByVal guidTaskID As Nullable(Of Guid), _
                ByVal decItemID As Nullable(Of Decimal), _
                ByVal dtRequestPickingDate As Nullable(Of Date), _
                ByVal strRequestPickingNote As String, _
                ByVal dtRequestPickingRequiredDate As Nullable(Of Date), _
                ByVal intRequestPickingQuantity As Nullable(Of Integer), _
                ByVal decRequestPickingRequestedBy As Nullable(Of Decimal), _
                ByVal decRequestPickingPickedBy As Nullable(Of Decimal), _
                ByVal strRequestPickingQtyPicked As String, _
                ByVal dtRequestPickingCompleteDate As Nullable(Of Date), _
                ByVal strRequestPickingCourier As String, _
                ByVal guidRequestPickingKey As Nullable(Of Guid), _
                ByVal blnRequestPickingIsComplete As Nullable(Of Boolean) _
                    ) As Guid

        ' The Try covers building the SQL, opening the connection and executing. A failure at any
        ' of those steps reaches the same two Catch blocks, and the generated ID is never returned
        ' for a row that was not written.
        Try

            ' The statement text is fixed, and every value reaches the server only through a named
            ' parameter. Fifteen columns are paired with fifteen parameters. Adding a column means
            ' extending the column list, the VALUES list and the parameter block together, or the
            ' server rejects the statement for an undeclared or unmatched parameter.
            Dim strSql As String = "INSERT INTO [iRequestPicking] " & _
                "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], " & _
                "[RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], " & _
                "[RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], " & _
                "[RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
                "VALUES (@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, " & _
                "@RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, " & _
                "@RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, " & _
                "@RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, " & _
                "@RequestPickingIsComplete)"

            ' The new row's key is created on the client before any database work starts. The
            ' caller learns the ID directly from the return value and does not need to query for
            ' it after the insert.
            Dim gid As Guid = Guid.NewGuid()

            ' This overload owns its connection. Each call opens a fresh SqlConnection from the
            ' shared connection string, so the insert runs in its own autocommit scope and is not
            ' part of any transaction the caller may hold elsewhere.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' SqlClient binds parameters by name, not by position. The order of these Add
                    ' calls therefore does not have to follow the VALUES list, but each name must
                    ' match a placeholder in strSql exactly.
                    scCommand.Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = gid

                    ' Every nullable argument follows the same pattern: without a value, DBNull is
                    ' sent and the column becomes NULL. For example, decJobID = Nothing gives
                    ' @JobID = DBNull, while decJobID = 42 gives @JobID = 42.
                    If Not decJobID.HasValue Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        ' Assigning a Nullable that has a value to the Object-typed Value boxes
                        ' only the underlying value. The parameter therefore receives a plain
                        ' Decimal, not a Nullable wrapper.
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If Not guidTaskID.HasValue Then
                        scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If

                    If Not decItemID.HasValue Then
                        scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If

                    ' SqlDbType.DateTime accepts only the SQL Server datetime range, which starts
                    ' at 1 January 1753. An earlier Date such as Date.MinValue fails at execution
                    ' and surfaces as the wrapped ApplicationException below.
                    If Not dtRequestPickingDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                    End If

                    ' For strings, only Nothing maps to NULL. An empty string has a value, so it
                    ' is sent as-is and stored as an empty string, not NULL.
                    If strRequestPickingNote Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                    End If

                    If Not dtRequestPickingRequiredDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                    End If

                    ' The requested quantity is sent as an Int. The picked quantity further down
                    ' is sent as NVarChar text, so the two are stored in different types and
                    ' callers must format the picked value themselves.
                    If Not intRequestPickingQuantity.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                    End If

                    If Not decRequestPickingRequestedBy.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                    End If

                    If Not decRequestPickingPickedBy.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                    End If

                    If strRequestPickingQtyPicked Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                    End If

                    If Not dtRequestPickingCompleteDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                    End If

                    If strRequestPickingCourier Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                    End If

                    ' RequestPickingKey is a separate optional GUID column, independent of the
                    ' RequestPickingID key generated above. Leaving it without a value stores NULL
                    ' and does not affect the returned ID.
                    If Not guidRequestPickingKey.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                    End If

                    ' A Boolean with a value is sent as a Bit, so True is stored as 1 and False as
                    ' 0. No value leaves the column NULL.
                    If Not blnRequestPickingIsComplete.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                    End If

                    ' The affected-row count returned by ExecuteNonQuery is not checked. Success
                    ' is assumed whenever no exception is thrown, and a server error here jumps
                    ' straight to the Catch blocks.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' Close is reached only on success. If ExecuteNonQuery throws, the End Using still
                ' disposes the connection, which also closes it.
                scConnection.Close()
            End Using ' scConnection As New SqlClient.SqlConnection(gConnectionString)

            ' The ID is returned only after the insert has executed. A caller that receives a
            ' value can rely on the row having been written with that RequestPickingID.
            Return gid

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is passed through unchanged rather than wrapped, so the abort keeps
            ' its own exception type for callers up the stack.
            Throw

        Catch ex As Exception

            ' All other errors, including SqlException from constraint violations or connection
            ' failures, become an ApplicationException. Its message is prefixed with the method
            ' and table names, and the original exception is kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiRequestPicking.Insert: Error inserting record to table ""iRequestPicking"": " & ex.Message, ex)

        End Try

    End Function ' Insert

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a record into the "iRequestPicking" table
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert( _
                ByVal guidRequestPickingID As Guid, _
                ByVal decJobID As Nullable(Of Decimal), _
                ByVal guidTaskID As Nullable(Of Guid), _
                ByVal decItemID As Nullable(Of Decimal), _
                ByVal dtRequestPickingDate As Nullable(Of Date), _
                ByVal strRequestPickingNote As String, _
                ByVal dtRequestPickingRequiredDate As Nullable(Of Date), _
                ByVal intRequestPickingQuantity As Nullable(Of Integer), _
                ByVal decRequestPickingRequestedBy As Nullable(Of Decimal), _
                ByVal decRequestPickingPickedBy As Nullable(Of Decimal), _
                ByVal strRequestPickingQtyPicked As String, _
                ByVal dtRequestPickingCompleteDate As Nullable(Of Date), _
                ByVal strRequestPickingCourier As String, _
                ByVal guidRequestPickingKey As Nullable(Of Guid), _
                ByVal blnRequestPickingIsComplete As Nullable(Of Boolean) _
                    )

        ' This overload matches the first one, except the caller supplies the RequestPickingID and
        ' nothing is returned.
        Try

            Dim strSql As String = "INSERT INTO [iRequestPicking] " & _
                "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], " & _
                "[RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], " & _
                "[RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], " & _
                "[RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
                "VALUES (@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, " & _
                "@RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, " & _
                "@RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, " & _
                "@RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, " & _
                "@RequestPickingIsComplete)"

            ' As in the first overload, a private connection is opened and disposed per call, so
            ' this insert is not enlisted in any caller-side transaction.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Guid is not nullable here, so a key value is always sent, never NULL. If the
                    ' caller reuses an ID and the table enforces uniqueness on it, the resulting
                    ' SqlException is wrapped by the Catch below.
                    scCommand.Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidRequestPickingID

                    ' The remaining fourteen parameters use the same value-or-DBNull mapping as
                    ' the generating overload. Any change to one overload's mapping has to be
                    ' repeated in all four to keep stored rows consistent.
                    If Not decJobID.HasValue Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If Not guidTaskID.HasValue Then
                        scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If

                    If Not decItemID.HasValue Then
                        scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If

                    If Not dtRequestPickingDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                    End If

                    If strRequestPickingNote Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                    End If

                    If Not dtRequestPickingRequiredDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                    End If

                    If Not intRequestPickingQuantity.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                    End If

                    If Not decRequestPickingRequestedBy.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                    End If

                    If Not decRequestPickingPickedBy.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                    End If

                    If strRequestPickingQtyPicked Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                    End If

                    If Not dtRequestPickingCompleteDate.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                    End If

                    If strRequestPickingCourier Is Nothing Then
                        scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                    End If

                    If Not guidRequestPickingKey.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                    End If

                    If Not blnRequestPickingIsComplete.HasValue Then
                        scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                    End If

                    ' With no return value, the only sign of failure is the exception. A caller
                    ' that generated its own ID should treat it as used only after this call
                    ' completes without throwing.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' Close runs only on the success path. The surrounding Using disposes the
                ' connection whether or not the insert succeeded.
                scConnection.Close()
            End Using ' scConnection As New SqlClient.SqlConnection(gConnectionString)

        Catch ex As System.Threading.ThreadAbortException

            ' Thread aborts are rethrown unwrapped, the same as in the other overloads.
            Throw

        Catch ex As Exception

            ' The error message text is the same in all four overloads. The overload that failed
            ' can therefore be told apart only from the stack trace of the inner exception.
            Throw New ApplicationException("clsDbiRequestPicking.Insert: Error inserting record to table ""iRequestPicking"": " & ex.Message, ex)

        End Try

    End Sub ' Insert

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a record into the "iRequestPicking" table
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal decJobID As Nullable(Of Decimal), _
                ByVal guidTaskID As Nullable(Of Guid), _
                ByVal decItemID As Nullable(Of Decimal), _
                ByVal dtRequestPickingDate As Nullable(Of Date), _
                ByVal strRequestPickingNote As String, _
                ByVal dtRequestPickingRequiredDate As Nullable(Of Date), _
                ByVal intRequestPickingQuantity As Nullable(Of Integer), _
                ByVal decRequestPickingRequestedBy As Nullable(Of Decimal), _
                ByVal decRequestPickingPickedBy As Nullable(Of Decimal), _
                ByVal strRequestPickingQtyPicked As String, _
                ByVal dtRequestPickingCompleteDate As Nullable(Of Date), _
                ByVal strRequestPickingCourier As String, _
                ByVal guidRequestPickingKey As Nullable(Of Guid), _
                ByVal blnRequestPickingIsComplete As Nullable(Of Boolean) _
                    ) As Guid

        ' This overload generates the ID like the first one, but runs on a connection the caller
        ' passes in. The caller can therefore group several inserts on one connection.
        Try

            Dim strSql As String = "INSERT INTO [iRequestPicking] " & _
                "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], " & _
                "[RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], " & _
                "[RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], " & _
                "[RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
                "VALUES (@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, " & _
                "@RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, " & _
                "@RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, " & _
                "@RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, " & _
                "@RequestPickingIsComplete)"

            ' The ID is still generated locally before execution, so the caller gets it back
            ' without a follow-up query on the shared connection.
            Dim gid As Guid = Guid.NewGuid()

            ' The passed connection must already be open, because this method never opens it. It
            ' is also left open afterwards: only the command is disposed, and the caller keeps
            ' ownership of the connection's lifetime. No SqlTransaction is assigned to the
            ' command, so the connection should have no pending local transaction when this is
            ' called, since SqlClient refuses to execute a command that omits it in that case.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' Binding is by name, as in the other overloads, so the generated ID can be added
                ' first regardless of its position in the VALUES list.
                scCommand.Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = gid

                If Not decJobID.HasValue Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If Not guidTaskID.HasValue Then
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If

                If Not decItemID.HasValue Then
                    scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If

                If Not dtRequestPickingDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                End If

                If strRequestPickingNote Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                End If

                If Not dtRequestPickingRequiredDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                End If

                If Not intRequestPickingQuantity.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                End If

                If Not decRequestPickingRequestedBy.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                End If

                If Not decRequestPickingPickedBy.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                End If

                If strRequestPickingQtyPicked Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                End If

                If Not dtRequestPickingCompleteDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                End If

                If strRequestPickingCourier Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                End If

                If Not guidRequestPickingKey.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                End If

                If Not blnRequestPickingIsComplete.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                End If

                ' Execution uses the caller's connection state as given. A closed or broken
                ' connection makes this throw, and the error comes back wrapped in an
                ' ApplicationException.
                scCommand.ExecuteNonQuery()

            End Using ' scCommand As New SqlClient.SqlCommand(strSql, scConnection)

            ' The ID is returned only after execution succeeds. The caller's connection is still
            ' open at this point.
            Return gid

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort passes through unwrapped, and the caller's connection is left as it
            ' was for the caller to dispose.
            Throw

        Catch ex As Exception

            ' Failures are wrapped but the connection is not closed here. A caller that catches
            ' this exception still has to dispose its own connection.
            Throw New ApplicationException("clsDbiRequestPicking.Insert: Error inserting record to table ""iRequestPicking"": " & ex.Message, ex)

        End Try

    End Function ' Insert

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a record into the "iRequestPicking" table
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal guidRequestPickingID As Guid, _
                ByVal decJobID As Nullable(Of Decimal), _
                ByVal guidTaskID As Nullable(Of Guid), _
                ByVal decItemID As Nullable(Of Decimal), _
                ByVal dtRequestPickingDate As Nullable(Of Date), _
                ByVal strRequestPickingNote As String, _
                ByVal dtRequestPickingRequiredDate As Nullable(Of Date), _
                ByVal intRequestPickingQuantity As Nullable(Of Integer), _
                ByVal decRequestPickingRequestedBy As Nullable(Of Decimal), _
                ByVal decRequestPickingPickedBy As Nullable(Of Decimal), _
                ByVal strRequestPickingQtyPicked As String, _
                ByVal dtRequestPickingCompleteDate As Nullable(Of Date), _
                ByVal strRequestPickingCourier As String, _
                ByVal guidRequestPickingKey As Nullable(Of Guid), _
                ByVal blnRequestPickingIsComplete As Nullable(Of Boolean) _
                    )

        ' This overload combines a caller-supplied ID with a caller-supplied open connection. It
        ' has the fewest responsibilities of the four: it neither generates a key nor manages the
        ' connection.
        Try

            Dim strSql As String = "INSERT INTO [iRequestPicking] " & _
                "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], " & _
                "[RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], " & _
                "[RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], " & _
                "[RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
                "VALUES (@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, " & _
                "@RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, " & _
                "@RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, " & _
                "@RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, " & _
                "@RequestPickingIsComplete)"

            ' Only the command is created and disposed here. The connection must arrive open, and
            ' it stays open for the caller's next statement.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' The supplied ID is always sent as a value, never NULL, because the Guid
                ' parameter cannot be Nothing.
                scCommand.Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidRequestPickingID

                If Not decJobID.HasValue Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If Not guidTaskID.HasValue Then
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If

                If Not decItemID.HasValue Then
                    scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If

                If Not dtRequestPickingDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                End If

                If strRequestPickingNote Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                End If

                If Not dtRequestPickingRequiredDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                End If

                If Not intRequestPickingQuantity.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                End If

                If Not decRequestPickingRequestedBy.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                End If

                If Not decRequestPickingPickedBy.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                End If

                If strRequestPickingQtyPicked Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                End If

                If Not dtRequestPickingCompleteDate.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                End If

                If strRequestPickingCourier Is Nothing Then
                    scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                End If

                If Not guidRequestPickingKey.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                End If

                If Not blnRequestPickingIsComplete.HasValue Then
                    scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                End If

                ' No row count is read back. Completing without an exception is the only
                ' confirmation the caller gets that the row with guidRequestPickingID was written.
                scCommand.ExecuteNonQuery()

            End Using ' scCommand As New SqlClient.SqlCommand(strSql, scConnection)

        Catch ex As System.Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged, the same as in every other overload.
            Throw

        Catch ex As Exception

            ' The wrapping is the same as in the other overloads. The passed connection is neither
            ' closed nor disposed on failure, so cleanup stays with the caller.
            Throw New ApplicationException("clsDbiRequestPicking.Insert: Error inserting record to table ""iRequestPicking"": " & ex.Message, ex)

        End Try

    End Sub ' Insert

#End Region ' Insert Methods


End Class ' clsDbiRequestPicking
