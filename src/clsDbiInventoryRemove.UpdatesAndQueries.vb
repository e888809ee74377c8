' Reads and updates rows of the iInventoryRemove table through SqlClient, with every statement
' parameterized except a validated sort expression. The update overloads work on a connection the
' caller has already opened, optionally inside the caller's transaction, and never open, close or
' commit anything themselves. The read methods open their own connection from gConnectionString,
' fill a clsDtiInventoryRemove and either return that table or only its first row. The partial
' update and filtered reads turn each SqlParameter's name, minus its leading '@', into a column
' name, so parameter names must match column names exactly. Every method rethrows a
' ThreadAbortException as it is and wraps any other failure in an ApplicationException that keeps
' the original as InnerException.
Partial Friend NotInheritable Class clsDbiInventoryRemove

    ''' <summary>
    ''' Update an existing record in table "iInventoryRemove".
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection object.</param>
    ''' <param name="lngInventoryRemoveID">Database generated InventoryRemoveID.</param>
    ''' <param name="dtInventoryRemoveDate">InventoryRemoveDate value.</param>
    ''' <param name="strInventoryRemoveUserName">InventoryRemoveUserName value.</param>
    ''' <param name="lngInventoryItemTrackingID">InventoryItemTrackingID value.</param>
    ''' <param name="intInventoryRemoveQuantity">InventoryRemoveQuantity value.</param>
    ''' <param name="strInventoryRemoveFirstName">InventoryRemoveFirstName value.</param>
    ''' <param name="strInventoryRemoveLastName">InventoryRemoveLastName value.</param>
    ''' <param name="strInventoryRemoveSiteName">InventoryRemoveSiteName value.</param>
    ''' <param name="strInventoryRemoveLocationName">InventoryRemoveLocationName value.</param>
    ''' <param name="strInventoryRemoveJobNo">InventoryRemoveJobNo value.</param>
    ''' <param name="strInventoryRemoveNote">InventoryRemoveNote value.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Date, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' Writes all ten non-key columns of one row, using the caller's open connection and
        ' leaving it open. If no row has the given InventoryRemoveID, the statement affects zero
        ' rows and the method returns without error, because the count from ExecuteNonQuery is not
        ' checked.
        Try
            ' The key appears only in the WHERE clause and is never changed. Because every other
            ' column is assigned, a caller that wants to change one field must first read the row
            ' and pass its current values back for the rest.
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET " & _
                "[InventoryRemoveDate] = @InventoryRemoveDate, " & _
                "[InventoryRemoveUserName] = @InventoryRemoveUserName, " & _
                "[InventoryItemTrackingID] = @InventoryItemTrackingID, " & _
                "[InventoryRemoveQuantity] = @InventoryRemoveQuantity, " & _
                "[InventoryRemoveFirstName] = @InventoryRemoveFirstName, " & _
                "[InventoryRemoveLastName] = @InventoryRemoveLastName, " & _
                "[InventoryRemoveSiteName] = @InventoryRemoveSiteName, " & _
                "[InventoryRemoveLocationName] = @InventoryRemoveLocationName, " & _
                "[InventoryRemoveJobNo] = @InventoryRemoveJobNo, " & _
                "[InventoryRemoveNote] = @InventoryRemoveNote " & _
                "WHERE " & _
                    "[InventoryRemoveID] = @InventoryRemoveID" & _
                ""

            ' No transaction is attached. SqlClient rejects a command without a transaction when
            ' its connection has a pending local transaction, so callers inside a transaction must
            ' use the overload that takes an SqlTransaction.
            Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                    scConnection)
            ' SQL Server binds parameters by name, so the order they are added in does not need to
            ' match the order in the SET list.
            dcCommand.Parameters.Add("@InventoryRemoveID", _
                        SqlDbType.BigInt).Value = lngInventoryRemoveID
            ' SqlDbType.DateTime accepts dates from 1753 onward only, so a value such as
            ' Date.MinValue fails on the server and arrives as the wrapped ApplicationException
            ' below.
            dcCommand.Parameters.Add("@InventoryRemoveDate", _
                        SqlDbType.DateTime).Value = dtInventoryRemoveDate
            ' An NVarChar parameter with no size takes its size from the value. A string that is
            ' Nothing is not sent as NULL; the server reports the parameter as not supplied and
            ' the update fails.
            dcCommand.Parameters.Add("@InventoryRemoveUserName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveUserName
            dcCommand.Parameters.Add("@InventoryItemTrackingID", _
                        SqlDbType.BigInt).Value = lngInventoryItemTrackingID
            dcCommand.Parameters.Add("@InventoryRemoveQuantity", _
                        SqlDbType.Int).Value = intInventoryRemoveQuantity
            dcCommand.Parameters.Add("@InventoryRemoveFirstName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
            dcCommand.Parameters.Add("@InventoryRemoveLastName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveLastName
            dcCommand.Parameters.Add("@InventoryRemoveSiteName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
            dcCommand.Parameters.Add("@InventoryRemoveLocationName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
            dcCommand.Parameters.Add("@InventoryRemoveJobNo", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
            dcCommand.Parameters.Add("@InventoryRemoveNote", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveNote

                ' The affected-row count is discarded, so callers cannot tell from this method
                ' whether a row was found.
                dcCommand.ExecuteNonQuery()

            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is passed up as it is, not hidden inside the ApplicationException
            ' that the next handler would build.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so the SQL error number and stack
            ' stay reachable while the message gains the method and table name.
            Throw New ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update an existing record in table "iInventoryRemove". Will only update columns passed in parameters collection.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection object.</param>
    ''' <param name="lngInventoryRemoveID">Database generated InventoryRemoveID.</param>
    ''' <param name="aspParams">SqlParameter array of columns and values to update.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryRemoveID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Holds one "[Column] = @Column" assignment per supplied parameter. These become the SET
        ' list, so only the columns the caller names are touched.
        Dim lstrElements As New System.Collections.Generic.List(Of String)

        Try

            ' Each parameter's name doubles as its column name. For example,
            ' "@InventoryRemoveNote" produces "[InventoryRemoveNote] = @InventoryRemoveNote".
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                ' Without the '@', the fragment would refer to a bare identifier instead of the
                ' parameter, so such names are refused before any SQL is sent.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' TrimStart strips every leading '@', not just one. A name that is not a column of
                ' the table is not caught here; it fails on the server and is wrapped below.
                lstrElements.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' At least one parameter is required. With none, Join returns an empty string, leaving
            ' "SET  WHERE", which the server rejects. Do not include a parameter named
            ' @InventoryRemoveID in aspParams, because the key is added under that name
            ' separately.
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET " & Join(lstrElements.ToArray, ", ") & " WHERE " & _
                    "[InventoryRemoveID] = @InventoryRemoveID" & _
                    ""

            Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                scConnection)
            ' The key parameter is added before the caller's parameters. A second parameter with
            ' the same name in aspParams would put a duplicate name in the collection.
            dcCommand.Parameters.Add("@InventoryRemoveID", _
                            SqlDbType.BigInt).Value = lngInventoryRemoveID
            ' AddRange puts the caller's own SqlParameter objects into this command. An
            ' SqlParameter can belong to only one collection at a time, so the same objects cannot
            ' already be attached to another command.
            dcCommand.Parameters.AddRange(aspParams)

                ' As in the full update, a missing row gives zero affected rows and no error.
                dcCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update an existing record in table "iInventoryRemove".
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection object.</param>
    ''' <param name="stTransaction">The SqlTransaction object in whose scope to update the record.</param>
    ''' <param name="lngInventoryRemoveID">Database generated InventoryRemoveID.</param>
    ''' <param name="dtInventoryRemoveDate">InventoryRemoveDate value.</param>
    ''' <param name="strInventoryRemoveUserName">InventoryRemoveUserName value.</param>
    ''' <param name="lngInventoryItemTrackingID">InventoryItemTrackingID value.</param>
    ''' <param name="intInventoryRemoveQuantity">InventoryRemoveQuantity value.</param>
    ''' <param name="strInventoryRemoveFirstName">InventoryRemoveFirstName value.</param>
    ''' <param name="strInventoryRemoveLastName">InventoryRemoveLastName value.</param>
    ''' <param name="strInventoryRemoveSiteName">InventoryRemoveSiteName value.</param>
    ''' <param name="strInventoryRemoveLocationName">InventoryRemoveLocationName value.</param>
    ''' <param name="strInventoryRemoveJobNo">InventoryRemoveJobNo value.</param>
    ''' <param name="strInventoryRemoveNote">InventoryRemoveNote value.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryRemoveID As Long, ByVal dtInventoryRemoveDate As Date, ByVal strInventoryRemoveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryRemoveQuantity As Integer, ByVal strInventoryRemoveFirstName As String, ByVal strInventoryRemoveLastName As String, ByVal strInventoryRemoveSiteName As String, ByVal strInventoryRemoveLocationName As String, ByVal strInventoryRemoveJobNo As String, ByVal strInventoryRemoveNote As String)

        ' Same full-row update as above, but the command joins the caller's transaction, so the
        ' change becomes permanent only when the caller commits.
        Try
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET " & _
                "[InventoryRemoveDate] = @InventoryRemoveDate, " & _
                "[InventoryRemoveUserName] = @InventoryRemoveUserName, " & _
                "[InventoryItemTrackingID] = @InventoryItemTrackingID, " & _
                "[InventoryRemoveQuantity] = @InventoryRemoveQuantity, " & _
                "[InventoryRemoveFirstName] = @InventoryRemoveFirstName, " & _
                "[InventoryRemoveLastName] = @InventoryRemoveLastName, " & _
                "[InventoryRemoveSiteName] = @InventoryRemoveSiteName, " & _
                "[InventoryRemoveLocationName] = @InventoryRemoveLocationName, " & _
                "[InventoryRemoveJobNo] = @InventoryRemoveJobNo, " & _
                "[InventoryRemoveNote] = @InventoryRemoveNote " & _
                "WHERE " & _
                    "[InventoryRemoveID] = @InventoryRemoveID" & _
                ""

            ' The transaction must belong to the same open connection. Commit and rollback stay
            ' with the caller, and a failure here does not roll anything back before it is wrapped
            ' and rethrown.
            Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                    scConnection, _
                    stTransaction)
            ' The parameter set and types are the same as the overload without a transaction,
            ' including the DateTime range and the rule that strings must not be Nothing.
            dcCommand.Parameters.Add("@InventoryRemoveID", _
                        SqlDbType.BigInt).Value = lngInventoryRemoveID
            dcCommand.Parameters.Add("@InventoryRemoveDate", _
                        SqlDbType.DateTime).Value = dtInventoryRemoveDate
            dcCommand.Parameters.Add("@InventoryRemoveUserName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveUserName
            dcCommand.Parameters.Add("@InventoryItemTrackingID", _
                        SqlDbType.BigInt).Value = lngInventoryItemTrackingID
            dcCommand.Parameters.Add("@InventoryRemoveQuantity", _
                        SqlDbType.Int).Value = intInventoryRemoveQuantity
            dcCommand.Parameters.Add("@InventoryRemoveFirstName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveFirstName
            dcCommand.Parameters.Add("@InventoryRemoveLastName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveLastName
            dcCommand.Parameters.Add("@InventoryRemoveSiteName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveSiteName
            dcCommand.Parameters.Add("@InventoryRemoveLocationName", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveLocationName
            dcCommand.Parameters.Add("@InventoryRemoveJobNo", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
            dcCommand.Parameters.Add("@InventoryRemoveNote", _
                        SqlDbType.NVarChar).Value = strInventoryRemoveNote

                ' Runs inside the caller's transaction, so any locks it takes are held until the
                ' caller commits or rolls back.
                dcCommand.ExecuteNonQuery()

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message matches the overload without a transaction, so the log text does not
            ' show whether a transaction was involved.
            Throw New ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update an existing record in table "iInventoryRemove". Will only update columns passed in parameters collection.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection object.</param>
    ''' <param name="stTransaction">The SqlTransaction object in whose scope to update the record.</param>
    ''' <param name="lngInventoryRemoveID">Database generated InventoryRemoveID.</param>
    ''' <param name="aspParams">SqlParameter array of columns and values to update.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryRemoveID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' The partial update, enlisted in the caller's transaction. It builds the same SET list
        ' from parameter names, and the same rules hold: at least one parameter, every name
        ' starting with '@', and no @InventoryRemoveID among them.
        Dim lstrElements As New System.Collections.Generic.List(Of String)

        Try

            For Each spCurrent As SqlClient.SqlParameter In aspParams
                ' This check happens before the command exists, so a bad name fails without
                ' sending anything to the server.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrElements.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' For example, parameters @InventoryRemoveQuantity and @InventoryRemoveNote produce
            ' "UPDATE [iInventoryRemove] SET [InventoryRemoveQuantity] = @InventoryRemoveQuantity,
            ' [InventoryRemoveNote] = @InventoryRemoveNote WHERE [InventoryRemoveID] =
            ' @InventoryRemoveID".
            Dim strSQL As String = "UPDATE [iInventoryRemove] SET " & Join(lstrElements.ToArray, ", ") & " WHERE " & _
                    "[InventoryRemoveID] = @InventoryRemoveID" & _
                    ""

            ' The transaction passed in must be on the same connection. The command does not
            ' commit it.
            Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                scConnection, _
                stTransaction)
            dcCommand.Parameters.Add("@InventoryRemoveID", _
                            SqlDbType.BigInt).Value = lngInventoryRemoveID
            ' The caller's parameter objects become owned by this command's collection, so they
            ' cannot also be added to another command.
            dcCommand.Parameters.AddRange(aspParams)

                dcCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.Update: Error updating record in table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole table and keeps only the first row. With no ORDER BY, the query does not
    ''' define which row comes first. Returns Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriInventoryRemove

        ' Stays Nothing unless the fill yields at least one row.
        Dim drResult As clsDriInventoryRemove = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove]" & _
            ""

            ' Uses its own connection, so the read runs outside any transaction a caller holds on
            ' another connection.
            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        ' Disposing the table at End Using does not remove its rows, so the
                        ' returned row can still be read after this block.
                        Using dtTable As New clsDtiInventoryRemove
                            daAdapter.Fill(dtTable)
                            ' Only the first row is kept. Any further rows fetched by the fill are
                            ' dropped with the table.
                            If dtTable.Rows.Count > 0 Then drResult = CType(dtTable.Rows(0), clsDriInventoryRemove)
                        End Using

                    End Using

                End Using

                ' Closed explicitly before disposal. End Using would also close it.
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        ' Callers must check for Nothing, which means no row was found, as opposed to an
        ' exception, which means the query failed.
        Return drResult

    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every supplied parameter, combined with AND. With
    ''' no parameters there is no WHERE clause, and the result is the same as the overload with no
    ''' arguments.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryRemove

        Dim drResult As clsDriInventoryRemove = Nothing

        Try

            ' Collects one "[Column] = @Column" condition per parameter.
            Dim lstrElements As New List(Of String)

            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove]" & _
            ""

            ' For example, @InventoryRemoveJobNo and @InventoryRemoveQuantity produce "WHERE
            ' [InventoryRemoveJobNo] = @InventoryRemoveJobNo AND [InventoryRemoveQuantity] =
            ' @InventoryRemoveQuantity".
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Trim removes '@' at both ends of the name, whereas the update methods use
                ' TrimStart. A parameter whose value is DBNull gives "= NULL", which matches no
                ' row under SQL Server's default null handling.
                lstrElements.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' The WHERE clause is added only when there is at least one condition, so an empty
            ' array returns the first row of the whole table.
            If lstrElements.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstrElements.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)
                    ' The caller's parameter objects move into this command's collection and
                    ' cannot already belong to another command.
                    dcCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        Using dtTable As New clsDtiInventoryRemove
                            daAdapter.Fill(dtTable)
                            ' Several rows may match, but only the first one returned is kept, and
                            ' with no ORDER BY that choice is not fixed.
                            If dtTable.Rows.Count > 0 Then drResult = CType(dtTable.Rows(0), clsDriInventoryRemove)
                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return drResult

    End Function

    ''' <summary>
    ''' Like the equality lookup, except that a parameter whose Value is a String is compared with
    ''' LIKE. The caller supplies any wildcards: "J%" matches job numbers that start with J, and a
    ''' value with no wildcard behaves as an equality test.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryRemove

        Dim drResult As clsDriInventoryRemove = Nothing

        Try

            ' Collects one LIKE or '=' condition per parameter, joined with AND below.
            Dim lstrElements As New List(Of String)

            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove]" & _
            ""

            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. An NVarChar parameter holding DBNull therefore gets '=' rather than
                ' LIKE.
                If TypeOf spCurrent.Value Is String Then
                    lstrElements.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' Non-string values such as Long IDs or Date values use plain equality,
                    ' because LIKE is a text comparison.
                    lstrElements.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            ' With no parameters there is no WHERE clause, and the first row of the whole table is
            ' returned.
            If lstrElements.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstrElements.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)
                    dcCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        Using dtTable As New clsDtiInventoryRemove
                            daAdapter.Fill(dtTable)
                            ' Only the first match is returned, so a broad pattern such as "%" in
                            ' effect picks an arbitrary row.
                            If dtTable.Rows.Count > 0 Then drResult = CType(dtTable.Rows(0), clsDriInventoryRemove)
                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures from this method carry the GetDataRow prefix, so log entries look the same
            ' as those from the equality lookups.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return drResult

    End Function

    ''' <summary>
    ''' Returns the row with the given InventoryRemoveID, or Nothing if no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngInventoryRemoveID As Long) As clsDriInventoryRemove

        Dim drResult As clsDriInventoryRemove = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove] " & _
            "WHERE " & _
                "[InventoryRemoveID] = @InventoryRemoveID" & _
            ""

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)
                    ' AddWithValue infers the SQL type from the Long, which gives BigInt, the same
                    ' type the update methods declare for this column.
                    dcCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        Using dtTable As New clsDtiInventoryRemove
                            daAdapter.Fill(dtTable)
                            ' At most one row is expected here, assuming InventoryRemoveID is the
                            ' table's unique key, as its name and the WHERE clause in the updates
                            ' suggest.
                            If dtTable.Rows.Count > 0 Then drResult = CType(dtTable.Rows(0), clsDriInventoryRemove)
                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return drResult

    End Function

    ''' <summary>
    ''' Returns every row of the table in whatever order the server returns them. An empty table
    ''' gives an empty clsDtiInventoryRemove, not Nothing, and disposing it is left to the caller.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiInventoryRemove

        ' Assigned only inside the adapter block. Any failure before that point throws, so an
        ' unassigned value is never returned.
        Dim dtResult As clsDtiInventoryRemove

        Try
            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove]" & _
            ""

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        ' Created here instead of in a Using block, because it is the return value
                        ' and must outlive this method.
                        dtResult = New clsDtiInventoryRemove
                        daAdapter.Fill(dtResult)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary>
    ''' Same full-table read as GetDataTable, sorted by an expression that is pasted into the SQL
    ''' text, because ORDER BY cannot take column names as parameters.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryRemove

        Dim dtResult As clsDtiInventoryRemove

        Try
            ' The pattern allows only letters, digits, underscores, square brackets, dots,
            ' whitespace and commas. For example, "[InventoryRemoveDate] DESC, InventoryRemoveID"
            ' passes, while anything with quotes, semicolons, dashes or parentheses is refused.
            ' Appending "" turns Nothing into an empty string. An empty expression passes the
            ' pattern but leaves nothing after ORDER BY, so the server rejects it.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove] " & _
            "ORDER BY " & strOrderBy & _
            ""

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        dtResult = New clsDtiInventoryRemove
                        ' Rows arrive already ordered by the server, so the table's row order
                        ' reflects strOrderBy.
                        daAdapter.Fill(dtResult)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' This handler also wraps the pattern-check failure, so an invalid sort string shows
            ' up as a GetDataTable error with the original message inside.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary>
    ''' Returns every row whose columns equal all supplied parameters, combined with AND, instead of
    ''' only the first match. With no parameters it returns the whole table, as GetDataTable with no
    ''' arguments does.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryRemove

        Dim dtResult As clsDtiInventoryRemove

        Try

            Dim lstrElements As New List(Of String)

            Dim strSQL As String = "SELECT " & _
                "[InventoryRemoveID], " & _
                "[InventoryRemoveDate], " & _
                "[InventoryRemoveUserName], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveFirstName], " & _
                "[InventoryRemoveLastName], " & _
                "[InventoryRemoveSiteName], " & _
                "[InventoryRemoveLocationName], " & _
                "[InventoryRemoveJobNo], " & _
                "[InventoryRemoveNote] " & _
            "FROM [iInventoryRemove]" & _
            ""

            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Each name must start with '@' and match a column. For example,
                ' @InventoryItemTrackingID returns every removal for that tracking ID.
                lstrElements.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' Without this check, an empty parameter list would leave a dangling WHERE; instead
            ' the query falls back to an unfiltered read.
            If lstrElements.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstrElements.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using dcCommand As New SqlClient.SqlCommand(strSQL, _
                        scConnection)
                    ' After this call the caller's SqlParameter objects belong to this command and
                    ' cannot be added to another command at the same time.
                    dcCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(dcCommand)

                        dtResult = New clsDtiInventoryRemove
                        ' The table is not disposed here. Ownership passes to the caller together
                        ' with every matching row.
                        daAdapter.Fill(dtResult)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & _
                ex.Message, ex)
        End Try

        Return dtResult

    End Function


End Class
