' Writes and reads rows of the SQL Server table iTempSynch through shared methods of
' clsDbiTempSynch. Update comes in three connection modes: it can open its own connection from
' gConnectionString, use a caller's already open connection, or use a caller's connection plus
' transaction. In each mode it either overwrites all nine data columns from typed arguments or
' sets only the columns named by the SqlParameter objects passed in. GetDataRow and GetDataRowLike
' open their own connection, fill the typed table clsDtiTempSynch and return its first row or
' Nothing. Every method lets ThreadAbortException pass unchanged and wraps any other failure in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Diagnostics.EventLog
Imports System.Threading


Partial Friend NotInheritable Class clsDbiTempSynch

    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     guidTempSynchID As System.Guid, _
     guidTaskItemID As Nullable(Of System.Guid), _
     decInventoryRemoveID As Nullable(Of Decimal), _
     decJobID As Nullable(Of Decimal), _
     intInventoryRemoveQuantity As Nullable(Of Integer), _
     strInventoryRemoveJobNo As String, _
     strSerialNumber As String, _
     decItemID As Nullable(Of Decimal), _
     decInventoryID As Nullable(Of Decimal), _
     strTempSynchMachine As String)

        ' Overwrites every data column of the row whose key is guidTempSynchID, so an argument
        ' left as Nothing writes SQL NULL rather than keeping the stored value; use a ParamArray
        ' overload to change only some columns. This overload opens and closes its own connection
        ' from gConnectionString.
        Const CSP_sSQL As String = "UPDATE [iTempSynch] SET [TaskItemID] = @TaskItemID, [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID, [TempSynchMachine] = @TempSynchMachine WHERE [TempSynchID] = @TempSynchID"

        Try
            ' The Using blocks dispose the command and connection even when ExecuteNonQuery
            ' throws, before the Catch below wraps the error.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(CSP_sSQL, scConnection)

                    ' The key is always bound; if no row has this TempSynchID the UPDATE affects
                    ' zero rows, and because the row count from ExecuteNonQuery is ignored the
                    ' call still returns normally.
                    scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID

                    ' Each optional value is bound as DBNull.Value when absent, because ADO.NET
                    ' treats a parameter whose Value is Nothing as not supplied and the command
                    ' would fail instead of storing NULL.
                    If Not guidTaskItemID.HasValue Then
                        scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTaskItemID
                    End If

                    ' Decimal parameters are added without Precision or Scale, so SqlClient infers
                    ' them from the value being sent.
                    If Not decInventoryRemoveID.HasValue Then
                        scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = decInventoryRemoveID
                    End If

                    If Not decJobID.HasValue Then
                        scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = decJobID
                    End If

                    If Not intInventoryRemoveQuantity.HasValue Then
                        scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = intInventoryRemoveQuantity
                    End If

                    ' Strings are tested for Nothing only, so an empty string is stored as an
                    ' empty string, not as NULL.
                    If strInventoryRemoveJobNo Is Nothing Then
                        scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' NVarChar parameters are added without a Size, so the length comes from
                        ' the string itself; text longer than the column allows is rejected by the
                        ' server under its default settings.
                        scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    End If

                    If strSerialNumber Is Nothing Then
                        scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = strSerialNumber
                    End If

                    If Not decItemID.HasValue Then
                        scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = decItemID
                    End If

                    If Not decInventoryID.HasValue Then
                        scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = decInventoryID
                    End If

                    If strTempSynchMachine Is Nothing Then
                        scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = strTempSynchMachine
                    End If

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exError As ThreadAbortException
            ' ThreadAbortException is rethrown as is, so a thread abort is not hidden inside an
            ' ApplicationException.
            Throw
        Catch exError As Exception
            ' Any other failure, including connection and SQL errors, becomes an
            ' ApplicationException whose message carries the method name and the original message,
            ' with the original kept as InnerException.
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     guidTempSynchID As System.Guid, _
     ParamArray aspParams() As SqlParameter)

        ' Sets only the columns named by the supplied parameters and leaves the rest of the row
        ' unchanged. Each parameter name must start with '@' and, once that is removed, must match
        ' a column of iTempSynch exactly, because the name is written straight into the SQL text.
        Dim aFields As New List(Of String)
        Dim strSQL As String

        Try

            ' Builds one SET item per parameter; for example @JobID yields "[JobID] = @JobID", and
            ' @JobID plus @ItemID give "[JobID] = @JobID, [ItemID] = @ItemID".
            For Each sqlParam As SqlParameter In aspParams
                ' This ApplicationException is raised inside the Try, so the general Catch below
                ' wraps it again and callers see it as the InnerException of the Update error.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' TrimStart removes every leading '@', so a name such as @@JobID also maps to the
                ' column [JobID], while the SQL still refers to the parameter by its full name.
                aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
            Next sqlParam

            ' With no parameters the SET list is empty, the statement is not valid SQL, and the
            ' server error reaches the caller as an ApplicationException. A caller must not pass
            ' its own @TempSynchID, since the key parameter is added below under that name.
            strSQL = "UPDATE [iTempSynch] SET " & String.Join(", ", aFields.ToArray()) & " WHERE [TempSynchID] = @TempSynchID"

            ' The SQL text is built before the connection opens, so a bad parameter name fails
            ' without touching the database.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The key parameter is added first and the caller's parameters after it; their
                    ' order does not matter because SQL Server binds parameters by name.
                    scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID
                    ' AddRange attaches the caller's SqlParameter objects to this command's
                    ' collection, so the same objects cannot be added to another command
                    ' afterwards without first being removed.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     scConnection As SqlConnection, _
     guidTempSynchID As System.Guid, _
     guidTaskItemID As Nullable(Of System.Guid), _
     decInventoryRemoveID As Nullable(Of Decimal), _
     decJobID As Nullable(Of Decimal), _
     intInventoryRemoveQuantity As Nullable(Of Integer), _
     strInventoryRemoveJobNo As String, _
     strSerialNumber As String, _
     decItemID As Nullable(Of Decimal), _
     decInventoryID As Nullable(Of Decimal), _
     strTempSynchMachine As String)

        ' Performs the same full-row overwrite as the first overload, but on the caller's
        ' connection, which must already be open. This method neither opens nor closes it, so the
        ' caller keeps ownership and can issue further commands on it. A closed connection makes
        ' ExecuteNonQuery throw, and that error is wrapped below.
        Const CSP_sSQL As String = "UPDATE [iTempSynch] SET [TaskItemID] = @TaskItemID, [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID, [TempSynchMachine] = @TempSynchMachine WHERE [TempSynchID] = @TempSynchID"

        Try
            ' Only the command is disposed here; the Using has no effect on the connection.
            Using scCommand As New SqlCommand(CSP_sSQL, scConnection)

                scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID

                If Not guidTaskItemID.HasValue Then
                    scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTaskItemID
                End If

                If Not decInventoryRemoveID.HasValue Then
                    scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = decInventoryRemoveID
                End If

                If Not decJobID.HasValue Then
                    scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = decJobID
                End If

                If Not intInventoryRemoveQuantity.HasValue Then
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = intInventoryRemoveQuantity
                End If

                If strInventoryRemoveJobNo Is Nothing Then
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If Not decItemID.HasValue Then
                    scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = decItemID
                End If

                If Not decInventoryID.HasValue Then
                    scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = decInventoryID
                End If

                If strTempSynchMachine Is Nothing Then
                    scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = strTempSynchMachine
                End If

                scCommand.ExecuteNonQuery()

            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     scConnection As SqlConnection, _
     guidTempSynchID As System.Guid, _
     ParamArray aspParams() As SqlParameter)

        ' Performs a partial update like the first ParamArray overload, but on the caller's open
        ' connection, which stays open after the call.
        Dim aFields As New List(Of String)
        Dim strSQL As String

        Try

            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
            Next sqlParam

            strSQL = "UPDATE [iTempSynch] SET " & String.Join(", ", aFields.ToArray()) & " WHERE [TempSynchID] = @TempSynchID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using


        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     scConnection As SqlConnection, _
     stTransaction As SqlTransaction, _
     guidTempSynchID As System.Guid, _
     guidTaskItemID As Nullable(Of System.Guid), _
     decInventoryRemoveID As Nullable(Of Decimal), _
     decJobID As Nullable(Of Decimal), _
     intInventoryRemoveQuantity As Nullable(Of Integer), _
     strInventoryRemoveJobNo As String, _
     strSerialNumber As String, _
     decItemID As Nullable(Of Decimal), _
     decInventoryID As Nullable(Of Decimal), _
     strTempSynchMachine As String)

        ' Performs a full-row overwrite on the caller's connection, enlisted in the caller's
        ' transaction, so the change commits or rolls back with it. SqlClient refuses to run a
        ' command on a connection with a pending local transaction unless the command carries that
        ' transaction, which is why it is passed to the SqlCommand constructor.
        Const CSP_sSQL As String = "UPDATE [iTempSynch] SET [TaskItemID] = @TaskItemID, [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID, [TempSynchMachine] = @TempSynchMachine WHERE [TempSynchID] = @TempSynchID"

        Try
            Using scCommand As New SqlCommand(CSP_sSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID

                If Not guidTaskItemID.HasValue Then
                    scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TaskItemID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTaskItemID
                End If

                If Not decInventoryRemoveID.HasValue Then
                    scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveID", System.Data.SqlDbType.Decimal).Value = decInventoryRemoveID
                End If

                If Not decJobID.HasValue Then
                    scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", System.Data.SqlDbType.Decimal).Value = decJobID
                End If

                If Not intInventoryRemoveQuantity.HasValue Then
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", System.Data.SqlDbType.Int).Value = intInventoryRemoveQuantity
                End If

                If strInventoryRemoveJobNo Is Nothing Then
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", System.Data.SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", System.Data.SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If Not decItemID.HasValue Then
                    scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemID", System.Data.SqlDbType.Decimal).Value = decItemID
                End If

                If Not decInventoryID.HasValue Then
                    scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", System.Data.SqlDbType.Decimal).Value = decInventoryID
                End If

                If strTempSynchMachine Is Nothing Then
                    scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TempSynchMachine", System.Data.SqlDbType.NVarChar).Value = strTempSynchMachine
                End If

                scCommand.ExecuteNonQuery()

            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Updates a record in table "iTempSynch" with the specified data
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Overloads Shared Sub Update( _
     scConnection As SqlConnection, _
     stTransaction As SqlTransaction, _
     guidTempSynchID As System.Guid, _
     ParamArray aspParams() As SqlParameter)

        ' Performs a partial update on the caller's connection inside the caller's transaction;
        ' the SET list is built exactly as in the other ParamArray overloads, and the change
        ' becomes permanent only when the caller commits.
        Dim aFields As New List(Of String)
        Dim strSQL As String

        Try

            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
            Next sqlParam

            strSQL = "UPDATE [iTempSynch] SET " & String.Join(", ", aFields.ToArray()) & " WHERE [TempSynchID] = @TempSynchID"

            ' The transaction must belong to scConnection; SqlClient rejects a command whose
            ' transaction is tied to a different connection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TempSynchID", System.Data.SqlDbType.UniqueIdentifier).Value = guidTempSynchID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using


        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.Update: Error updating record in table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Sub


    '***************************************************************************
    'Returns a clsDriTempSynch object filled with the data taken from table "iTempSynch"
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Shared Function GetDataRow() As clsDbiTempSynch.clsDriTempSynch

        ' Returns the first row of the whole table, or Nothing when iTempSynch is empty. The query
        ' has no WHERE or ORDER BY, so when there are several rows, the server decides which one
        ' comes first.
        GetDataRow = Nothing

        Const CSP_sSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

        Try
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(CSP_sSQL, scConnection)

                    ' SqlDataAdapter runs the SELECT through scCommand; because the connection is
                    ' already open, Fill leaves it open and the explicit Close below ends it.
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDbiTempSynch.clsDtiTempSynch
                            ' Fill loads every row of the table into the typed clsDtiTempSynch,
                            ' even though only the first is returned.
                            daAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' The returned row still belongs to the table created here; the
                                ' result stays Nothing if Fill added no rows.
                                GetDataRow = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Function


    '***************************************************************************
    'Returns a clsDriTempSynch object filled with the data taken from table "iTempSynch"
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Shared Function GetDataRow(ParamArray aspParams() As SqlParameter) As clsDbiTempSynch.clsDriTempSynch
        ' Returns the first row that meets every supplied column = value condition, or Nothing if
        ' none match. With no parameters no WHERE clause is added, and the result is the same as
        ' from the parameterless GetDataRow.
        GetDataRow = Nothing

        Dim aWhereFields As New List(Of String)
        Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

        Try
            ' A parameter whose Value is DBNull.Value produces a comparison with NULL, which under
            ' the usual ANSI_NULLS setting matches no row.
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, unlike the TrimStart used in
                ' Update; for example @SerialNumber gives "[SerialNumber] = @SerialNumber".
                aWhereFields.Add("[" + sqlParam.ParameterName.Trim("@"c) + "] = " + sqlParam.ParameterName)
            Next sqlParam

            If aWhereFields.Count > 0 Then
                ' Conditions are joined with AND, so @JobID and @ItemID give " WHERE [JobID] =
                ' @JobID AND [ItemID] = @ItemID", and a row must satisfy all of them.
                strSQL = strSQL & " WHERE " & Join(aWhereFields.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDbiTempSynch.clsDtiTempSynch
                            daAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' Several rows may match; only the first one the server returns is
                                ' kept.
                                GetDataRow = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Function


    '***************************************************************************
    'Returns a clsDriTempSynch object filled with the data taken from table "iTempSynch"
    'Throws ThreadAbortException, ApplicationException
    '***************************************************************************
    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDbiTempSynch.clsDriTempSynch
        ' Works like GetDataRow with parameters, but string values are matched with LIKE, so the
        ' caller can put SQL wildcards in them; all other values are compared with =.
        GetDataRowLike = Nothing

        Dim aWhereFields As New List(Of String)
        Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

        Try
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on SqlDbType. A parameter
                ' @SerialNumber with Value "AB%" gives "[SerialNumber] LIKE @SerialNumber" and
                ' matches any serial starting with AB, while a Decimal @JobID gives "[JobID] =
                ' @JobID". A string containing no wildcard characters matches only that text.
                If TypeOf sqlParam.Value Is String Then
                    aWhereFields.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    aWhereFields.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next sqlParam

            If aWhereFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(aWhereFields.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' String values are sent unchanged, so any wildcards in them reach the LIKE
                    ' comparison as written.
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDbiTempSynch.clsDtiTempSynch
                            daAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' When a pattern matches several rows, only the first one the
                                ' server returns is kept.
                                GetDataRowLike = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            ' Errors from this method are reported with the GetDataRow name in their message, so
            ' log searches for GetDataRow also find them.
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & exError.Message, exError)
        End Try

    End Function

End Class
