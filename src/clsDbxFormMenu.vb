' Writes one row into the xFormMenu table through five Insert overloads. They share the same
' INSERT statement and the same parameter mapping, and differ only in who supplies the row ID and
' where the connection comes from. Two overloads open and close their own SqlConnection from
' ApplicationVariables.gConnectionString, two run on a connection the caller owns, and one also
' enlists the caller's SqlTransaction. The Function overloads create FormMenuID with Guid.NewGuid
' and return it, while the Sub overloads take it from the caller. Each maps Nothing strings and
' empty Nullable values to DBNull, and wraps every failure except ThreadAbortException in an
' ApplicationException that keeps the original as InnerException.
Partial Friend NotInheritable Class clsDbxFormMenu
#Region " Database Insert"
    ''' <summary>
    ''' Inserts a record into the "xFormMenu" table.
    ''' </summary>
    Friend Shared Function Insert(ByVal strFormMenuName As System.String, ByVal strFormMenuParent As System.String, ByVal blnFormMenuParentEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuParentVisible As System.Nullable(Of System.Boolean), ByVal strFormMenuChild As System.String, ByVal blnFormMenuChildEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuChildVisible As System.Nullable(Of System.Boolean), ByVal decPrivilegeID As System.Nullable(Of System.Decimal), ByVal blnFormMenuIsActive As System.Nullable(Of System.Boolean), ByVal intFormMenuOrder As System.Nullable(Of System.Int32), ByVal intFormMenuChildOrder As System.Nullable(Of System.Int32)) As System.Guid

        ' The column list and the VALUES list both hold twelve entries in matching order, and each
        ' @name is bound below by name, not by position. A column added here needs an entry in
        ' both lists and its own Parameters.Add call. Otherwise SQL Server rejects the statement,
        ' for a column/value count mismatch or an undeclared variable, and the caller sees that
        ' error as an ApplicationException.
        Const cstrSQL As String = "INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES (@FormMenuID, @FormMenuName, @FormMenuParent, @FormMenuParentEnable, @FormMenuParentVisible, @FormMenuChild, @FormMenuChildEnable, @FormMenuChildVisible, @PrivilegeID, @FormMenuIsActive, @FormMenuOrder, @FormMenuChildOrder)"

        ' The key is made on the client before any database work, so the caller learns the new
        ' row's ID without reading it back. It is created outside the Try, so the only path that
        ' returns it is the one where ExecuteNonQuery finished without throwing.
        Dim guidFormMenuID As System.Guid = System.Guid.NewGuid

        ' Every exception from opening, binding or executing lands in one of the two Catch blocks
        ' below, so callers see at most two exception types from this method.
        Try
            ' Each call builds a fresh connection from the shared connection string. SqlClient
            ' pools connections by default, so repeated calls usually reuse a physical connection
            ' rather than reconnecting. This overload cannot join a caller's transaction; that
            ' needs the connection-and-transaction overload further down.
            Using cnnDatabase As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection must be open before ExecuteNonQuery. If the connection string is
                ' Nothing or the server is unreachable, the failure is raised here and reported
                ' through the ApplicationException below.
                cnnDatabase.Open()
                ' The command's Using block ends before the connection is closed, so the command
                ' is always disposed first, even when ExecuteNonQuery throws.
                Using cmdTemp As New System.Data.SqlClient.SqlCommand(cstrSQL, cnnDatabase)
                    'Setup the parameters for strSQL:
                    cmdTemp.Parameters.Add("@FormMenuID", System.Data.SqlDbType.UniqueIdentifier).Value = guidFormMenuID
                    ' Only Nothing becomes SQL NULL here. An empty string is not Nothing, so it is
                    ' written as an empty NVarChar value, and "" and Nothing give different stored
                    ' results. Every string parameter below follows this same two-branch pattern.
                    If (strFormMenuName Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = strFormMenuName
                    End If
                    If (strFormMenuParent Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = strFormMenuParent
                    End If
                    ' For each Nullable argument, HasValue decides between DBNull and the value.
                    ' When a value is present, assigning the Nullable to Value boxes the
                    ' underlying Boolean, so True goes out as bit 1 and False as bit 0. New(Of
                    ' Boolean)() or Nothing goes out as NULL.
                    If (blnFormMenuParentEnable.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuParentEnable
                    End If
                    If (blnFormMenuParentVisible.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuParentVisible
                    End If
                    If (strFormMenuChild Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = strFormMenuChild
                    End If
                    If (blnFormMenuChildEnable.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuChildEnable
                    End If
                    If (blnFormMenuChildVisible.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuChildVisible
                    End If
                    ' PrivilegeID is bound as SqlDbType.Decimal with no precision or scale set
                    ' here. A value such as 7D is sent as 7, and an empty Nullable sends NULL.
                    If (decPrivilegeID.HasValue = False) Then
                        cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = decPrivilegeID
                    End If
                    If (blnFormMenuIsActive.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = blnFormMenuIsActive
                    End If
                    ' The two order columns are Int parameters. For example, intFormMenuOrder = 3
                    ' binds @FormMenuOrder to 3, while intFormMenuOrder = Nothing has HasValue
                    ' False and stores NULL. The code applies no range check, so any Int32,
                    ' including 0 and negatives, is passed through unchanged.
                    If (intFormMenuOrder.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = intFormMenuOrder
                    End If
                    If (intFormMenuChildOrder.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = intFormMenuChildOrder
                    End If
                    ' ExecuteNonQuery returns the number of affected rows, but the value is
                    ' discarded. Success is judged only by the absence of an exception.
                    cmdTemp.ExecuteNonQuery()
                End Using
                ' The explicit Close runs only on the success path. On an exception, the enclosing
                ' Using still disposes the connection, which closes it, so no path leaves it open.
                cnnDatabase.Close()
            End Using
        Catch ex_thread As System.Threading.ThreadAbortException
            ' ThreadAbortException derives from System.Exception, so this Catch must come before
            ' the general one. Without it, an abort would be wrapped in an ApplicationException
            ' instead of propagating as itself.
            Throw
        Catch ex As System.Exception
            ' The message names the method and the table, then appends the inner message, and the
            ' original exception is kept as InnerException. Callers that need the SqlException
            ' number must read it from InnerException, because the outer type is always
            ' ApplicationException.
            Throw New System.ApplicationException("clsDbxFormMenu.Insert: Error inserting record to table ""xFormMenu"": " & ex.Message, ex)
        End Try

        ' This return is reached only if no exception was thrown, so a returned ID always
        ' corresponds to an executed INSERT.
        Return guidFormMenuID

    End Function

    ''' <summary>
    ''' Inserts a record into the "xFormMenu" table.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidFormMenuID As System.Guid, ByVal strFormMenuName As System.String, ByVal strFormMenuParent As System.String, ByVal blnFormMenuParentEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuParentVisible As System.Nullable(Of System.Boolean), ByVal strFormMenuChild As System.String, ByVal blnFormMenuChildEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuChildVisible As System.Nullable(Of System.Boolean), ByVal decPrivilegeID As System.Nullable(Of System.Decimal), ByVal blnFormMenuIsActive As System.Nullable(Of System.Boolean), ByVal intFormMenuOrder As System.Nullable(Of System.Int32), ByVal intFormMenuChildOrder As System.Nullable(Of System.Int32))

        ' This overload inserts with a caller-chosen ID instead of a generated one. The statement
        ' text is identical to the one above, so a change to the column list must be repeated in
        ' all five copies.
        Const cstrSQL As String = "INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES (@FormMenuID, @FormMenuName, @FormMenuParent, @FormMenuParentEnable, @FormMenuParentVisible, @FormMenuChild, @FormMenuChildEnable, @FormMenuChildVisible, @PrivilegeID, @FormMenuIsActive, @FormMenuOrder, @FormMenuChildOrder)"

        ' The error handling is the same as in the generating overload. A value the table refuses,
        ' such as a duplicate ID under a unique constraint, comes back as an ApplicationException.
        Try
            ' This overload owns its connection for the length of one INSERT, so the row is
            ' committed by autocommit as soon as ExecuteNonQuery returns.
            Using cnnDatabase As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnnDatabase.Open()
                Using cmdTemp As New System.Data.SqlClient.SqlCommand(cstrSQL, cnnDatabase)
                    'Setup the parameters for strSQL:
                    cmdTemp.Parameters.Add("@FormMenuID", System.Data.SqlDbType.UniqueIdentifier).Value = guidFormMenuID
                    ' The null-to-DBNull mapping here matches the first overload field for field,
                    ' so both Insert paths store the same values for the same arguments.
                    If (strFormMenuName Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = strFormMenuName
                    End If
                    If (strFormMenuParent Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = strFormMenuParent
                    End If
                    If (blnFormMenuParentEnable.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuParentEnable
                    End If
                    If (blnFormMenuParentVisible.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuParentVisible
                    End If
                    If (strFormMenuChild Is Nothing) Then
                        cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = strFormMenuChild
                    End If
                    If (blnFormMenuChildEnable.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuChildEnable
                    End If
                    If (blnFormMenuChildVisible.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuChildVisible
                    End If
                    If (decPrivilegeID.HasValue = False) Then
                        cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = decPrivilegeID
                    End If
                    If (blnFormMenuIsActive.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = blnFormMenuIsActive
                    End If
                    If (intFormMenuOrder.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = intFormMenuOrder
                    End If
                    If (intFormMenuChildOrder.HasValue = False) Then
                        cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = intFormMenuChildOrder
                    End If
                    ' If the database rejects the row, nothing is returned to tell the caller
                    ' whether guidFormMenuID was used. Success is signalled only by the Sub
                    ' returning normally.
                    cmdTemp.ExecuteNonQuery()
                End Using
                ' The close happens after the command is disposed. The Using block closes the
                ' connection on failure paths as well.
                cnnDatabase.Close()
            End Using
        Catch ex_thread As System.Threading.ThreadAbortException
            ' The ThreadAbortException is rethrown unwrapped here, for the same reason as in the
            ' generating overload.
            Throw
        Catch ex As System.Exception
            ' The message text is the same as in the other overloads, so a caught message alone
            ' does not tell which Insert overload failed.
            Throw New System.ApplicationException("clsDbxFormMenu.Insert: Error inserting record to table ""xFormMenu"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a record into the "xFormMenu" table using the specified database connection.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal strFormMenuName As System.String, ByVal strFormMenuParent As System.String, ByVal blnFormMenuParentEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuParentVisible As System.Nullable(Of System.Boolean), ByVal strFormMenuChild As System.String, ByVal blnFormMenuChildEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuChildVisible As System.Nullable(Of System.Boolean), ByVal decPrivilegeID As System.Nullable(Of System.Decimal), ByVal blnFormMenuIsActive As System.Nullable(Of System.Boolean), ByVal intFormMenuOrder As System.Nullable(Of System.Int32), ByVal intFormMenuChildOrder As System.Nullable(Of System.Int32)) As System.Guid

        ' This overload runs on the caller's connection. The caller must open it beforehand and
        ' remains responsible for closing it, because this method never calls Open or Close.
        Const cstrSQL As String = "INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES (@FormMenuID, @FormMenuName, @FormMenuParent, @FormMenuParentEnable, @FormMenuParentVisible, @FormMenuChild, @FormMenuChildEnable, @FormMenuChildVisible, @PrivilegeID, @FormMenuIsActive, @FormMenuOrder, @FormMenuChildOrder)"

        ' The ID is generated here exactly as in the overload that opens its own connection.
        Dim guidFormMenuID As System.Guid = System.Guid.NewGuid

        Try
            ' The command is created without a transaction. If scConnection has a pending local
            ' SqlTransaction, SqlClient refuses to execute an unenlisted command, and the
            ' resulting InvalidOperationException is wrapped below. The overload that also takes a
            ' SqlTransaction covers that case.
            Using cmdTemp As New System.Data.SqlClient.SqlCommand(cstrSQL, scConnection)
                'Setup the parameters for strSQL:
                cmdTemp.Parameters.Add("@FormMenuID", System.Data.SqlDbType.UniqueIdentifier).Value = guidFormMenuID
                If (strFormMenuName Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = strFormMenuName
                End If
                If (strFormMenuParent Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = strFormMenuParent
                End If
                If (blnFormMenuParentEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuParentEnable
                End If
                If (blnFormMenuParentVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuParentVisible
                End If
                If (strFormMenuChild Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = strFormMenuChild
                End If
                If (blnFormMenuChildEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuChildEnable
                End If
                If (blnFormMenuChildVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuChildVisible
                End If
                If (decPrivilegeID.HasValue = False) Then
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = decPrivilegeID
                End If
                If (blnFormMenuIsActive.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = blnFormMenuIsActive
                End If
                If (intFormMenuOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = intFormMenuOrder
                End If
                If (intFormMenuChildOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = intFormMenuChildOrder
                End If
                ' A closed or Nothing scConnection makes this call fail, and that failure is also
                ' reported as an ApplicationException.
                cmdTemp.ExecuteNonQuery()
            End Using
        Catch ex_thread As System.Threading.ThreadAbortException
            ' The abort is rethrown unchanged, and the caller's connection is left in whatever
            ' state it had.
            Throw
        Catch ex As System.Exception
            ' Wrapping does not close or reset scConnection. After a failure, the caller still
            ' owns the connection and decides whether to reuse or dispose it.
            Throw New System.ApplicationException("clsDbxFormMenu.Insert: Error inserting record to table ""xFormMenu"": " & ex.Message, ex)
        End Try

        ' The generated ID is returned only after the INSERT on the caller's connection succeeded.
        Return guidFormMenuID

    End Function

    ''' <summary>
    ''' Inserts a record into the "xFormMenu" table using the specified database connection.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidFormMenuID As System.Guid, ByVal strFormMenuName As System.String, ByVal strFormMenuParent As System.String, ByVal blnFormMenuParentEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuParentVisible As System.Nullable(Of System.Boolean), ByVal strFormMenuChild As System.String, ByVal blnFormMenuChildEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuChildVisible As System.Nullable(Of System.Boolean), ByVal decPrivilegeID As System.Nullable(Of System.Decimal), ByVal blnFormMenuIsActive As System.Nullable(Of System.Boolean), ByVal intFormMenuOrder As System.Nullable(Of System.Int32), ByVal intFormMenuChildOrder As System.Nullable(Of System.Int32))

        ' This overload combines a caller-supplied ID with a caller-owned connection. Like the
        ' overload above, it neither opens nor closes scConnection.
        Const cstrSQL As String = "INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES (@FormMenuID, @FormMenuName, @FormMenuParent, @FormMenuParentEnable, @FormMenuParentVisible, @FormMenuChild, @FormMenuChildEnable, @FormMenuChildVisible, @PrivilegeID, @FormMenuIsActive, @FormMenuOrder, @FormMenuChildOrder)"

        Try
            ' The same transaction rule applies as above: this command is not enlisted, so it
            ' cannot run on a connection that has an open SqlTransaction.
            Using cmdTemp As New System.Data.SqlClient.SqlCommand(cstrSQL, scConnection)
                'Setup the parameters for strSQL:
                cmdTemp.Parameters.Add("@FormMenuID", System.Data.SqlDbType.UniqueIdentifier).Value = guidFormMenuID
                If (strFormMenuName Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = strFormMenuName
                End If
                If (strFormMenuParent Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = strFormMenuParent
                End If
                If (blnFormMenuParentEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuParentEnable
                End If
                If (blnFormMenuParentVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuParentVisible
                End If
                If (strFormMenuChild Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = strFormMenuChild
                End If
                If (blnFormMenuChildEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuChildEnable
                End If
                If (blnFormMenuChildVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuChildVisible
                End If
                If (decPrivilegeID.HasValue = False) Then
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = decPrivilegeID
                End If
                If (blnFormMenuIsActive.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = blnFormMenuIsActive
                End If
                If (intFormMenuOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = intFormMenuOrder
                End If
                If (intFormMenuChildOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = intFormMenuChildOrder
                End If
                ' Without a transaction, the row becomes durable under autocommit as soon as this
                ' statement completes. A later failure in the caller cannot undo it through this
                ' method.
                cmdTemp.ExecuteNonQuery()
            End Using
        Catch ex_thread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' This Catch leaves the caller's connection untouched, so cleanup stays with the code
            ' that opened it.
            Throw New System.ApplicationException("clsDbxFormMenu.Insert: Error inserting record to table ""xFormMenu"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a record into the "xFormMenu" table using the specified database connection and transaction.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal strFormMenuName As System.String, ByVal strFormMenuParent As System.String, ByVal blnFormMenuParentEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuParentVisible As System.Nullable(Of System.Boolean), ByVal strFormMenuChild As System.String, ByVal blnFormMenuChildEnable As System.Nullable(Of System.Boolean), ByVal blnFormMenuChildVisible As System.Nullable(Of System.Boolean), ByVal decPrivilegeID As System.Nullable(Of System.Decimal), ByVal blnFormMenuIsActive As System.Nullable(Of System.Boolean), ByVal intFormMenuOrder As System.Nullable(Of System.Int32), ByVal intFormMenuChildOrder As System.Nullable(Of System.Int32)) As System.Guid

        ' Running inside the caller's transaction means the row is visible to other sessions only
        ' after the caller commits, subject to their isolation level. If the caller rolls back,
        ' the row is discarded, although the returned ID was already handed out.
        Const cstrSQL As String = "INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES (@FormMenuID, @FormMenuName, @FormMenuParent, @FormMenuParentEnable, @FormMenuParentVisible, @FormMenuChild, @FormMenuChildEnable, @FormMenuChildVisible, @PrivilegeID, @FormMenuIsActive, @FormMenuOrder, @FormMenuChildOrder)"

        ' The ID is generated before execution. On rollback it refers to no stored row, so callers
        ' should keep or use it only once the transaction commits.
        Dim guidFormMenuID As System.Guid = System.Guid.NewGuid

        Try
            ' stTransaction must belong to scConnection, or SqlClient rejects the command at
            ' execution. Passing Nothing leaves the command unenlisted, which behaves like the
            ' connection-only overload.
            Using cmdTemp As New System.Data.SqlClient.SqlCommand(cstrSQL, scConnection, stTransaction)
                'Setup the parameters for strSQL:
                cmdTemp.Parameters.Add("@FormMenuID", System.Data.SqlDbType.UniqueIdentifier).Value = guidFormMenuID
                If (strFormMenuName Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuName", System.Data.SqlDbType.NVarChar).Value = strFormMenuName
                End If
                If (strFormMenuParent Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParent", System.Data.SqlDbType.NVarChar).Value = strFormMenuParent
                End If
                If (blnFormMenuParentEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuParentEnable
                End If
                If (blnFormMenuParentVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuParentVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuParentVisible
                End If
                If (strFormMenuChild Is Nothing) Then
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChild", System.Data.SqlDbType.NVarChar).Value = strFormMenuChild
                End If
                If (blnFormMenuChildEnable.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildEnable", System.Data.SqlDbType.Bit).Value = blnFormMenuChildEnable
                End If
                If (blnFormMenuChildVisible.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildVisible", System.Data.SqlDbType.Bit).Value = blnFormMenuChildVisible
                End If
                If (decPrivilegeID.HasValue = False) Then
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@PrivilegeID", System.Data.SqlDbType.Decimal).Value = decPrivilegeID
                End If
                If (blnFormMenuIsActive.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuIsActive", System.Data.SqlDbType.Bit).Value = blnFormMenuIsActive
                End If
                If (intFormMenuOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuOrder", System.Data.SqlDbType.Int).Value = intFormMenuOrder
                End If
                If (intFormMenuChildOrder.HasValue = False) Then
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = System.DBNull.Value
                Else
                    cmdTemp.Parameters.Add("@FormMenuChildOrder", System.Data.SqlDbType.Int).Value = intFormMenuChildOrder
                End If
                ' A failure here does not roll back stTransaction. The wrapped exception reaches
                ' the caller, who must decide whether to roll back the whole unit of work.
                cmdTemp.ExecuteNonQuery()
            End Using
        Catch ex_thread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' The exception is wrapped as in the other overloads, and neither the transaction nor
            ' the connection is completed, rolled back or closed here.
            Throw New System.ApplicationException("clsDbxFormMenu.Insert: Error inserting record to table ""xFormMenu"": " & ex.Message, ex)
        End Try

        ' This ID is returned as soon as the INSERT runs inside the transaction, before any
        ' commit. The row it names exists only if the caller later commits stTransaction.
        Return guidFormMenuID

    End Function

#End Region

End Class
