' Wraps the xAddressTypes table in shared methods that insert, update and read rows through
' parameterised SqlCommand objects. Insert and Update each come in three forms: one that opens and
' closes its own connection from ApplicationVariables.gConnectionString, one that runs on an open
' connection the caller supplies, and one that also enlists the caller's SqlTransaction so several
' calls can share one unit of work. The ParamArray overloads build their SET or WHERE clauses from
' the names of the SqlParameter objects passed in, using each name without its '@' as the column.
' Every method rethrows a thread abort untouched and wraps any other failure in an
' ApplicationException carrying the method name and the original exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddressTypes

#Region "Insert"

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.  Returns identity value of inserted record.
    Friend Shared Function Insert(ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean) As Long
        Try
            ' AddressTypeID is not supplied in this statement; the key of the new row is read back
            ' afterwards through @@Identity.
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeName, @AddressTypeShow)"

            ' The connection is created, opened and disposed inside this method, so each call
            ' shares no connection with its caller.
            Using connThis As New SqlConnection(ApplicationVariables.gConnectionString)
                connThis.Open()

                'Insert values to database
                Using cmdInsert As New SqlCommand(strSQLStatement, connThis)
                    ' Values travel as typed parameters, NVarChar for the name and Bit for the
                    ' flag, so True is stored as 1 and False as 0, and the name text is never
                    ' spliced into the SQL.
                    cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                    cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                    cmdInsert.ExecuteNonQuery()
                End Using

                'Retrieve identity value for new record
                Using cmdIdentity As New SqlCommand("SELECT @@Identity", connThis)

                    ' @@Identity holds the last identity value of the current session, so this
                    ' query must run on the same open connection as the insert above; on a new
                    ' connection it would not see this insert's value. The server returns it as a
                    ' numeric value, which CLng converts to the Long result assigned through the
                    ' function name.
                    Insert = CLng(cmdIdentity.ExecuteScalar())
                End Using

                ' Close is explicit, but the End Using that follows would also release the
                ' connection.
                connThis.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not wrapped into an
            ' ApplicationException like the other errors below.
            Throw
        Catch e As Exception
            ' Other errors are wrapped with the method and table name prefixed to the original
            ' message, and the original is kept as InnerException so its type and stack trace
            ' remain available.
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Insert(ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' This overload writes a caller-chosen AddressTypeID into the key column and, unlike
            ' the Function overloads, reads no identity value back.
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeID], [AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeID, @AddressTypeName, @AddressTypeShow)"

            Using connThis As New SqlConnection(ApplicationVariables.gConnectionString)
                connThis.Open()

                'Insert values to database
                Using cmdInsert As New SqlCommand(strSQLStatement, connThis)
                    ' The key is sent as BigInt to match the Long argument.
                    cmdInsert.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                    cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                    cmdInsert.ExecuteNonQuery()
                End Using

                connThis.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.  Returns identity value of inserted record.
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean) As Long
        ' Runs on a connection the caller owns: it must already be open, and this method neither
        ' opens nor closes it, so the caller controls its lifetime.
        Try
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeName, @AddressTypeShow)"

            'Insert values to database
            Using cmdInsert As New SqlCommand(strSQLStatement, scConnection)
                cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdInsert.ExecuteNonQuery()
            End Using

            'Retrieve identity value for new record
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)

                ' The identity query reuses scConnection, the same session as the insert, which is
                ' what lets @@Identity see the value just generated.
                Insert = CLng(cmdIdentity.ExecuteScalar())
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' Same explicit-key insert as above, run on the caller's already open connection with
            ' no identity read back.
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeID], [AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeID, @AddressTypeName, @AddressTypeShow)"

            'Insert values to database
            Using cmdInsert As New SqlCommand(strSQLStatement, scConnection)
                cmdInsert.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdInsert.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.  Returns identity value of inserted record.
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean) As Long
        Try
            ' Both commands below are bound to stTransaction, because a SqlCommand on a connection
            ' with a pending local transaction must carry that transaction or executing it throws.
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeName, @AddressTypeShow)"

            'Insert values to database
            Using cmdInsert As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdInsert.ExecuteNonQuery()
            End Using

            'Retrieve identity value for new record
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' The identity read runs in the same transaction as the insert; if the caller
                ' later rolls back, the returned ID names a row that no longer exists.
                Insert = CLng(cmdIdentity.ExecuteScalar())
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

    'Insert a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' Explicit-key insert enlisted in the caller's transaction, so it commits or rolls
            ' back together with the caller's other work.
            Dim strSQLStatement As String = "INSERT INTO [xAddressTypes] ([AddressTypeID], [AddressTypeName], [AddressTypeShow]) " & _
                                            "VALUES (@AddressTypeID, @AddressTypeName, @AddressTypeShow)"

            'Insert values to database
            Using cmdInsert As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdInsert.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdInsert.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdInsert.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdInsert.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Insert: Error inserting record to table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

#End Region

#Region "Update"

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' Both non-key columns are overwritten together; an AddressTypeID that matches no row
            ' changes nothing and raises no error, since the row count from ExecuteNonQuery is not
            ' checked.
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET [AddressTypeName] = @AddressTypeName, [AddressTypeShow] = @AddressTypeShow WHERE [AddressTypeID] = @AddressTypeID"

            Using connThis As New SqlConnection(ApplicationVariables.gConnectionString)
                connThis.Open()

                'Update values in database
                Using cmdUpdate As New SqlCommand(strSQLStatement, connThis)
                    cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    cmdUpdate.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                    cmdUpdate.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                    cmdUpdate.ExecuteNonQuery()
                End Using

                connThis.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal lngAddressTypeID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Dim lstrSetStatements As New List(Of String)
        Try
            ' The SET clause is built only from the parameters passed, so columns that are not
            ' named keep their current values.
            For Each spThis As SqlParameter In aspParams
                ' Each name must begin with '@', because the text after it becomes the column name
                ' and the whole name becomes the placeholder.
                If spThis.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' For example, a parameter named @AddressTypeShow adds "[AddressTypeShow] =
                ' @AddressTypeShow"; only leading '@' characters are removed.
                lstrSetStatements.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Clauses are joined with commas, so two parameters give "SET [AddressTypeName] =
            ' @AddressTypeName, [AddressTypeShow] = @AddressTypeShow WHERE [AddressTypeID] =
            ' @AddressTypeID". With no parameters the SET list is empty and the server rejects the
            ' statement, which surfaces as the wrapped ApplicationException.
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET " & String.Join(", ", lstrSetStatements.ToArray()) & " WHERE [AddressTypeID] = @AddressTypeID"

            Using connThis As New SqlConnection(ApplicationVariables.gConnectionString)
                connThis.Open()

                'Update values in database
                Using cmdUpdate As New SqlCommand(strSQLStatement, connThis)
                    ' @AddressTypeID is added here by the method, so callers pass only the columns
                    ' to change.
                    cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    ' The caller's own SqlParameter objects are attached to this command, and
                    ' SqlClient refuses a parameter that already belongs to another command's
                    ' collection, so each call needs fresh parameter objects.
                    cmdUpdate.Parameters.AddRange(aspParams)

                    cmdUpdate.ExecuteNonQuery()
                End Using

                connThis.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' Same full update as the first overload, but on the caller's open connection, which
            ' is left open afterwards.
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET [AddressTypeName] = @AddressTypeName, [AddressTypeShow] = @AddressTypeShow WHERE [AddressTypeID] = @AddressTypeID"

            'Update values in database
            Using cmdUpdate As New SqlCommand(strSQLStatement, scConnection)
                cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdUpdate.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdUpdate.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngAddressTypeID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Dim lstrSetStatements As New List(Of String)
        Try
            ' Builds the SET list exactly as the ParamArray overload above, then runs it on the
            ' caller's connection instead of a new one.
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                lstrSetStatements.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
            Next
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET " & String.Join(", ", lstrSetStatements.ToArray()) & " WHERE [AddressTypeID] = @AddressTypeID"

            'Update values in database
            Using cmdUpdate As New SqlCommand(strSQLStatement, scConnection)
                ' The key parameter is added before the caller's parameters; their order does not
                ' matter because SqlClient binds them by name.
                cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdUpdate.Parameters.AddRange(aspParams)

                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngAddressTypeID As Long, ByVal strAddressTypeName As String, ByVal blnAddressTypeShow As Boolean)
        Try
            ' Full update run inside the caller's transaction on the caller's open connection;
            ' stTransaction must belong to scConnection.
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET [AddressTypeName] = @AddressTypeName, [AddressTypeShow] = @AddressTypeShow WHERE [AddressTypeID] = @AddressTypeID"

            'Update values in database
            Using cmdUpdate As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdUpdate.Parameters.Add("@AddressTypeName", SqlDbType.NVarChar).Value = strAddressTypeName
                cmdUpdate.Parameters.Add("@AddressTypeShow", SqlDbType.Bit).Value = blnAddressTypeShow

                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

    'Update a record in table "dbo.xAddressTypes" using values in parameters.
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngAddressTypeID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Dim lstrSetStatements As New List(Of String)
        Try
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                lstrSetStatements.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
            Next
            ' Example: a single parameter @AddressTypeName gives "UPDATE [xAddressTypes] SET
            ' [AddressTypeName] = @AddressTypeName WHERE [AddressTypeID] = @AddressTypeID",
            ' executed inside stTransaction.
            Dim strSQLStatement As String = "UPDATE [xAddressTypes] SET " & String.Join(", ", lstrSetStatements.ToArray()) & " WHERE [AddressTypeID] = @AddressTypeID"

            'Update values in database
            Using cmdUpdate As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                cmdUpdate.Parameters.AddRange(aspParams)

                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.Update: Error updating record in table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Sub

#End Region

#Region "Get Datarow"

    'Populate data row by searching on unique index.  Returns Nothing (Visual Basic) (null in C#) if record not found in table.
    Friend Shared Function GetDataRow() As clsDrxAddressTypes
        ' Assigned first so that the empty-table path, which skips the assignment below, returns
        ' Nothing.
        GetDataRow = Nothing

        Try
            ' The statement has no WHERE clause, so this overload returns the first row of the
            ' whole table in whatever order the server sends it, not a lookup by key.
            Dim strSQLStatement As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

            Using connData As New SqlConnection(ApplicationVariables.gConnectionString)
                connData.Open()

                Using cmdSelect As New SqlCommand(strSQLStatement, connData)
                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        Using dtData As New clsDtxAddressTypes
                            ' Fill loads every selected row into the typed table, though only the
                            ' first is returned.
                            adpSelect.Fill(dtData)

                            If dtData.Rows.Count > 0 Then
                                ' DirectCast succeeds only because the typed table creates its
                                ' rows as clsDrxAddressTypes; any other row type would throw and
                                ' be wrapped below.
                                GetDataRow = DirectCast(dtData.Rows(0), clsDrxAddressTypes)
                            End If
                        End Using
                    End Using
                End Using

                connData.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

    'Populate data row by searching on parameters.  Returns Nothing (Visual Basic) (null in C#) if record not found in table.
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxAddressTypes
        GetDataRow = Nothing

        Try
            Dim lstrWhereStatements As New List(Of String)
            Dim strSQLStatement As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"
            ' Each parameter becomes an equality test on the column named after it, and the tests
            ' are joined with AND, so a row must match all of them.
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so @AddressTypeID becomes
                ' "[AddressTypeID] = @AddressTypeID".
                lstrWhereStatements.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next
            ' With no parameters no WHERE is added and the first row of the whole table comes
            ' back, as in the overload above; two parameters give "WHERE [AddressTypeName] =
            ' @AddressTypeName AND [AddressTypeShow] = @AddressTypeShow".
            If lstrWhereStatements.Count > 0 Then
                strSQLStatement &= " WHERE " & Join(lstrWhereStatements.ToArray(), " AND ")
            End If

            Using connData As New SqlConnection(ApplicationVariables.gConnectionString)
                connData.Open()

                Using cmdSelect As New SqlCommand(strSQLStatement, connData)
                    ' The caller's parameter objects supply the values; their names match the
                    ' placeholders built above because both come from ParameterName.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        Using dtData As New clsDtxAddressTypes
                            adpSelect.Fill(dtData)

                            If dtData.Rows.Count > 0 Then
                                GetDataRow = DirectCast(dtData.Rows(0), clsDrxAddressTypes)
                            End If
                        End Using
                    End Using
                End Using

                connData.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

    'Populate data row by searching on parameters using "SQL LIKE" syntax.  Returns Nothing (Visual Basic) (null in C#) if record not found in table.
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxAddressTypes
        GetDataRowLike = Nothing

        Try
            Dim lstrWhereStatements As New List(Of String)
            Dim strSQLStatement As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' The choice between LIKE and = depends on the runtime type of Value, not on
                ' SqlDbType: a String value gets LIKE, so wildcards in it such as % and _ take
                ' effect, while numbers and Booleans are compared exactly.
                If TypeOf spThis.Value Is String Then
                    ' For example, @AddressTypeName with value "Home%" gives "[AddressTypeName]
                    ' LIKE @AddressTypeName", matching every name that starts with Home; a string
                    ' without wildcards acts as a plain match.
                    lstrWhereStatements.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    ' A Boolean such as @AddressTypeShow set to True gives "[AddressTypeShow] =
                    ' @AddressTypeShow".
                    lstrWhereStatements.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            If lstrWhereStatements.Count > 0 Then
                strSQLStatement &= " WHERE " & Join(lstrWhereStatements.ToArray(), " AND ")
            End If

            Using connData As New SqlConnection(ApplicationVariables.gConnectionString)
                connData.Open()

                Using cmdSelect As New SqlCommand(strSQLStatement, connData)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        Using dtData As New clsDtxAddressTypes
                            adpSelect.Fill(dtData)

                            ' When several rows match the patterns, only the first one filled is
                            ' returned.
                            If dtData.Rows.Count > 0 Then
                                GetDataRowLike = DirectCast(dtData.Rows(0), clsDrxAddressTypes)
                            End If
                        End Using
                    End Using
                End Using

                connData.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & e.Message, e)
        End Try
    End Function

#End Region

End Class
