' Writes rows of the iInventoryRemove table in SQL Server through parameterized ADO.NET commands.
' The six Insert overloads form three pairs that differ in who owns the connection. One pair opens
' its own connection from ApplicationVariables.gConnectionString, one uses an open connection from
' the caller, and one uses the caller's connection plus a transaction. In each pair, one method
' lets the database assign the key and reads it back with SELECT @@Identity, and the other writes
' a key the caller chooses. The two Update methods either rewrite every column or only the columns
' named by the supplied SqlParameters, matching on InventoryRemoveID. Every failure other than a
' thread abort reaches the caller as an ApplicationException that carries the caught exception as
' InnerException.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Friend NotInheritable Partial Class clsDbiInventoryRemove

#Region " INSERT "

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Function Insert(ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String) As Long

        ' Everything inside the Try ends up in the two Catch blocks, so a connection, binding or
        ' SQL failure reaches the caller as the wrapped ApplicationException built below.
        Try

            ' The column list leaves out InventoryRemoveID, so the database assigns the key.
            ' Placeholders are bound by name, so the order of the Parameters.Add calls does not
            ' need to match the VALUES list.
            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' The connection is created and owned here. The Using disposes it even when an
            ' exception escapes, so each call opens and releases one connection, pooled by ADO.NET
            ' by default.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open must come before both commands, because SqlCommand does not open its
                ' connection itself.
                scConnection.Open()

                ' This command is disposed at its End Using before the identity command is created
                ' on the same connection.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' SqlDbType.DateTime only holds dates from the year 1753 onward, so an unset
                    ' value such as DateTime.MinValue is rejected when the command runs and comes
                    ' back as the wrapped ApplicationException.
                    scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                    ' NVarChar parameters are added without a size, so ADO.NET sizes each one from
                    ' its value. A string left as Nothing gives the parameter no value, which SQL
                    ' Server reports as a missing parameter instead of storing NULL.
                    scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                    ' The tracking ID is bound as BigInt to match the Long argument, so any Long
                    ' value fits without conversion.
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' The quantity goes through unchanged, with no range or sign check here, so
                    ' any Integer the caller passes is written.
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                    scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                    scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                    scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                    ' The row count from ExecuteNonQuery is ignored; failure is detected only
                    ' through exceptions.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                ' The identity query must run on the same open connection as the INSERT.
                ' @@Identity is session-scoped: it returns the last identity value generated on
                ' this connection, and a separate connection would not see it.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                    ' return newly inserted {identity} value
                    Insert = CLng(scCommand.ExecuteScalar)

                End Using

                ' End Using would also close the connection; calling Close first just releases it
                ' before disposal.
                scConnection.Close()

            End Using ' scConnection

        Catch ex2 As Threading.ThreadAbortException
            ' The ThreadAbortException is rethrown unchanged so the general handler below cannot
            ' turn an abort into an ApplicationException. Catch clauses are tested in order, so
            ' this one must stay first.
            Throw
        Catch ex As System.Exception
            ' For an inner message M, the caller sees "clsDbiInventoryRemove.Insert: Error
            ' inserting record to table "iInventoryRemove": M". The caught exception is kept as
            ' InnerException, with its stack and any SQL error details.
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Sub Insert(ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' This follows the same flow as the overload above, but the caller supplies the key, so
        ' nothing is read back and the Sub returns no value.
        Try

            ' InventoryRemoveID is in the column list here. Whether the table accepts an explicit
            ' value for that column depends on its schema, not on this method.
            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveID, @InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' This overload opens its own connection on every call, so it cannot take part in a
            ' transaction the caller has started elsewhere.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The key is bound as BigInt, the same type both Update methods use to match
                    ' InventoryRemoveID.
                    scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.BigInt).Value = lngInventoryRemoveID
                    scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                    scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                    scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                    scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                    scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                    ' With no identity read-back, the caller's lngInventoryRemoveID is the only
                    ' record of the new row's key.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                scConnection.Close()

            End Using ' scConnection

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' The message text is the same in all six Insert overloads, so only the InnerException
            ' and stack trace show which one failed.
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String) As Long

        ' This overload uses the caller's connection as it is. The connection must already be
        ' open, it is neither opened nor closed here, and it stays usable for later commands.
        Try

            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' No transaction is passed to the command. If the caller has begun a SqlTransaction on
            ' this connection, ADO.NET refuses to run the command, and the transaction overloads
            ' below must be used instead.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' These bindings match the first overload one for one. Adding or renaming a column
                ' means editing all six Insert bodies and the full Update together.
                scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                scCommand.ExecuteNonQuery()

            End Using ' scCommand

            ' This runs on the caller's connection right after the INSERT, so @@Identity still
            ' holds the value that INSERT generated.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                ' return newly inserted {identity} value
                Insert = CLng(scCommand.ExecuteScalar)

            End Using

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' With a caller-owned connection and a caller-chosen key, this is the shortest path: one
        ' command and no read-back.
        Try

            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveID, @InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' As in the identity-returning variant, the connection must be open and must have no
            ' pending transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.BigInt).Value = lngInventoryRemoveID
                scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                scCommand.ExecuteNonQuery()

            End Using ' scCommand

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String) As Long

        ' Both commands are enlisted in stTransaction, so the new row and its identity are visible
        ' inside that transaction and are undone if the caller rolls it back.
        Try

            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' While the transaction is pending, every command on this connection needs it.
            ' stTransaction must belong to scConnection, or ADO.NET throws when the command
            ' executes.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                scCommand.ExecuteNonQuery()

            End Using ' scCommand

            ' The identity query also gets stTransaction; without it, ExecuteScalar would fail
            ' because the connection has a pending local transaction.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' return newly inserted {identity} value
                Insert = CLng(scCommand.ExecuteScalar)

            End Using

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' The transaction is left as it stands when this exception is thrown, so committing or
            ' rolling back remains the caller's decision.
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Insert a new record into the database
    ''' </summary>

    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' Combines a caller-chosen key with the caller's connection and transaction, so the row is
        ' committed or rolled back with the rest of the caller's work.
        Try

            Dim strSQL As String = "INSERT INTO [iInventoryRemove] ([InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote]) VALUES (@InventoryRemoveID, @InventoryRemoveDate, @InventoryRemoveUserName, @InventoryItemTrackingID, @InventoryRemoveQuantity, @InventoryRemoveFirstName, @InventoryRemoveLastName, @InventoryRemoveSiteName, @InventoryRemoveLocationName, @InventoryRemoveJobNo, @InventoryRemoveNote)"

            ' The transaction is set on the command for the same reason as in the
            ' identity-returning transaction overload.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.BigInt).Value = lngInventoryRemoveID
                scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                scCommand.ExecuteNonQuery()

            End Using ' scCommand

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.Insert: Error inserting record to table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region " UPDATE "

    ''' <summary>
    ''' Update a single record in the database
    ''' </summary>

    Friend Shared Sub Update(ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Global.System.DateTime, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' Every column except the key is overwritten, so callers must pass current values for
        ' fields they do not mean to change.
        Try

            ' The WHERE on InventoryRemoveID limits the change to at most one row when that column
            ' is unique. An ID with no matching row updates nothing and raises no error.
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET [InventoryRemoveDate] = @InventoryRemoveDate, [InventoryRemoveUserName] = @InventoryRemoveUserName, [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveFirstName] = @InventoryRemoveFirstName, [InventoryRemoveLastName] = @InventoryRemoveLastName, [InventoryRemoveSiteName] = @InventoryRemoveSiteName, [InventoryRemoveLocationName] = @InventoryRemoveLocationName, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [InventoryRemoveNote] = @InventoryRemoveNote WHERE [InventoryRemoveID] = @InventoryRemoveID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The key parameter is bound first but used only in the WHERE clause; named
                    ' binding makes its position irrelevant.
                    scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.BigInt).Value = lngInventoryRemoveID
                    scCommand.Parameters.Add("@InventoryRemoveDate", SqlDbType.DateTime).Value = dtInventoryRemoveDate
                    scCommand.Parameters.Add("@InventoryRemoveUserName", SqlDbType.NVarChar).Value = strInventoryRemoveUserName
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    scCommand.Parameters.Add("@InventoryRemoveFirstName", SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
                    scCommand.Parameters.Add("@InventoryRemoveLastName", SqlDbType.NVarChar).Value = strInventoryRemoveLastName
                    scCommand.Parameters.Add("@InventoryRemoveSiteName", SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
                    scCommand.Parameters.Add("@InventoryRemoveLocationName", SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
                    scCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    scCommand.Parameters.Add("@InventoryRemoveNote", SqlDbType.NVarChar).Value = strInventoryRemoveNote

                    ' The affected-row count is discarded, so a missing row looks the same as a
                    ' successful update.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                scConnection.Close()

            End Using ' scConnection

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' The prefix names Update rather than Insert, which tells the two kinds of failure
            ' apart in logs.
            Throw New System.ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update a single record in the database
    ''' </summary>

    Friend Shared Sub Update(ByVal lngInventoryRemoveID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' Collects one "[Column] = @Column" fragment per supplied parameter; these fragments
        ' become the SET list.
        Dim lstSets As New List(Of String)

        ' The Try starts before validation, so the missing-'@' exception below is also wrapped,
        ' and its message begins "clsDbiInventoryRemove.Update: Error updating record".
        Try

            For Each spParam As SqlParameter In aspParams

                ' Column names are taken from parameter names, so each parameter must be named
                ' "@Column". Any other name stops the method before any database work.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' For example, "@InventoryRemoveNote" gives "[InventoryRemoveNote] =
                ' @InventoryRemoveNote". TrimStart removes every leading '@', so "@@X" maps to
                ' column [X] while the parameter itself is still @@X.
                lstSets.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' Two parameters @A and @B give "SET [A] = @A, [B] = @B WHERE [InventoryRemoveID] =
            ' @InventoryRemoveID". With an empty ParamArray the SET list is empty, the server
            ' rejects the statement, and the error arrives as the wrapped ApplicationException.
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET " & String.Join(", ", lstSets.ToArray) & " WHERE [InventoryRemoveID] = @InventoryRemoveID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' This method adds @InventoryRemoveID itself, so callers pass only the columns
                    ' to change. A caller-supplied @InventoryRemoveID would also put that column
                    ' into the SET list.
                    scCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.BigInt).Value = lngInventoryRemoveID
                    ' AddRange attaches the caller's own SqlParameter objects, keeping whatever
                    ' type, size and value the caller set. ADO.NET rejects a parameter that
                    ' already belongs to another command's collection, so each object can serve
                    ' one command at a time.
                    scCommand.Parameters.AddRange(aspParams)

                    ' As in the full Update, a key that matches no row passes silently.
                    scCommand.ExecuteNonQuery()

                End Using ' scCommand

                scConnection.Close()

            End Using ' scConnection

        Catch ex2 As Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' A name-validation failure also arrives through this handler, so its text appears
            ' after the common Update prefix.
            Throw New System.ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
