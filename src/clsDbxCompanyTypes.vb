' Data-access routines for the xCompanyTypes table, each running one parameterized SQL statement
' against SQL Server through SqlClient. Insert and Update each come in three connection styles:
' one opens and closes its own connection from ApplicationVariables.gConnectionString, one runs on
' a connection the caller supplies and leaves open, and one also enlists a transaction the caller
' supplies. The ParamArray variants of Update and the lookups build their SQL from the parameter
' names, so a parameter "@X" both binds the value and names column [X]. Each routine rethrows
' ThreadAbortException unchanged and wraps any other error in an ApplicationException that names
' the table and keeps the original as InnerException.
Option Explicit On
Option Strict Off

Partial Friend NotInheritable Class clsDbxCompanyTypes

#Region " Insert "

    Friend Shared Function Insert(ByVal strCompanyTypeName As String, _
                                  ByVal blnCompanyTypeShow As Boolean) As Long
        Try
            ' Only name and show flag are sent, so the ID column is left for the database to fill.
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeName, @CompanyTypeShow)"

            ' The Using block disposes the connection even when a statement throws, so an error
            ' never leaves it open.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                    scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                    scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                    scCommand.ExecuteNonQuery()
                End Using

                ' Runs as a second command on the same connection straight after the insert. For
                ' example, if the server gave the new row ID 42, ExecuteScalar returns a numeric
                ' 42 and CLng turns it into the Long result.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    Insert = CLng(scCommand.ExecuteScalar())
                End Using

                scConnection.Close()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            ' Rethrown as-is so a thread abort is not disguised as an ordinary data error by the
            ' wrapping below.
            Throw
        Catch Exc As Exception
            ' The SqlClient message is copied into the new message, and the original exception is
            ' kept as InnerException so callers can still inspect the server error.
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row with a CompanyTypeID chosen by the caller, so it returns nothing; whether the
    ''' server accepts an explicit ID depends on how the table is defined.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngCompanyTypeID As Long, _
                             ByVal strCompanyTypeName As String, _
                             ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeID, @CompanyTypeName, @CompanyTypeShow)"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                    scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                    scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                    scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the self-contained Insert, but uses the caller's connection, which must already be
    ''' open. It neither opens nor closes it, so the caller keeps ownership and can batch several
    ''' calls on one session.
    ''' </summary>
    Friend Shared Function Insert(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean) As Long
        Try
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeName, @CompanyTypeShow)"

            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using

            ' Safe to read here only because the insert above ran on this same connection object;
            ' running them on different connections would return another session's value or none.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                Insert = CLng(scCommand.ExecuteScalar())
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert on the caller's already-open connection; the connection's lifetime stays
    ''' with the caller.
    ''' </summary>
    Friend Shared Sub Insert(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeID, @CompanyTypeName, @CompanyTypeShow)"

            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Insert on the caller's connection inside the caller's transaction, returning the
    ''' server-assigned ID. Commit or rollback is left to the caller, so a rollback also removes the
    ''' row whose ID was returned.
    ''' </summary>
    Friend Shared Function Insert(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal stTransaction As SqlClient.SqlTransaction, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean) As Long
        Try
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeName, @CompanyTypeShow)"

            ' SqlClient requires each command on a connection with a pending local transaction to
            ' be given that transaction; omitting it here would make ExecuteNonQuery throw.
            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using

            ' The identity query joins the same transaction so that it sees the row just inserted
            ' in this session.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CLng(scCommand.ExecuteScalar())
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert inside the caller's transaction; both connection and transaction remain
    ''' the caller's to finish.
    ''' </summary>
    Friend Shared Sub Insert(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal stTransaction As SqlClient.SqlTransaction, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "INSERT INTO [xCompanyTypes] " & _
                                        "([CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]) " & _
                                      "VALUES " & _
                                        "(@CompanyTypeID, @CompanyTypeName, @CompanyTypeShow)"

            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Insert: Error inserting record to table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

#End Region

#Region " Update "

    ''' <summary>
    ''' Overwrites both CompanyTypeName and CompanyTypeShow of the row with the given ID on a
    ''' connection it opens itself. If no row has that ID, the statement affects nothing and no
    ''' error is raised, because the row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngCompanyTypeID As Long, _
                             ByVal strCompanyTypeName As String, _
                             ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "UPDATE [xCompanyTypes] SET " & _
                                        "[CompanyTypeName] = @CompanyTypeName, " & _
                                        "[CompanyTypeShow] = @CompanyTypeShow " & _
                                      "WHERE " & _
                                        "[CompanyTypeID] = @CompanyTypeID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                    scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                    scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                    scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates only the columns the caller passes in, on its own connection. Each parameter's name,
    ''' minus its leading "@", is taken as a column name, so callers must name parameters exactly
    ''' after xCompanyTypes columns.
    ''' </summary>
    Friend Shared Sub Update(
                    ByVal lngCompanyTypeID As Long, _
                    ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim aColumn As New List(Of String)

        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The "@" check comes before any SQL is built, because a name without it would
                ' produce a column assignment that binds to no parameter.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: a parameter named "@CompanyTypeName" becomes "[CompanyTypeName] =
                ' @CompanyTypeName".
                aColumn.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With parameters @CompanyTypeName and @CompanyTypeShow this yields "UPDATE
            ' [xCompanyTypes] SET [CompanyTypeName] = @CompanyTypeName, [CompanyTypeShow] =
            ' @CompanyTypeShow WHERE [CompanyTypeID] = @CompanyTypeID". With no parameters the SET
            ' list is empty, so the server rejects the statement and the error arrives wrapped in
            ' an ApplicationException.
            Dim strSQL As String = "UPDATE [xCompanyTypes] SET " & String.Join(", ", aColumn.ToArray()) & " WHERE [CompanyTypeID] = @CompanyTypeID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                    ' The caller's parameter objects themselves are added to this command's
                    ' collection, so they must not already belong to another command's collection.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update of name and show flag on the caller's open connection, which it leaves open.
    ''' </summary>
    Friend Shared Sub Update(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "UPDATE [xCompanyTypes] SET " & _
                                        "[CompanyTypeName] = @CompanyTypeName, " & _
                                        "[CompanyTypeShow] = @CompanyTypeShow " & _
                                      "WHERE " & _
                                        "[CompanyTypeID] = @CompanyTypeID"

            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Column-selective update on the caller's open connection; the SET list is built from the
    ''' parameter names exactly as in the self-contained version.
    ''' </summary>
    Friend Shared Sub Update(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim aColumn As New List(Of String)

        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aColumn.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [xCompanyTypes] SET " & String.Join(", ", aColumn.ToArray()) & " WHERE [CompanyTypeID] = @CompanyTypeID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update inside the caller's transaction; the change becomes permanent only when the
    ''' caller commits.
    ''' </summary>
    Friend Shared Sub Update(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal stTransaction As SqlClient.SqlTransaction, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal strCompanyTypeName As String, _
                    ByVal blnCompanyTypeShow As Boolean)
        Try
            Const cstrSQL As String = "UPDATE [xCompanyTypes] SET " & _
                                        "[CompanyTypeName] = @CompanyTypeName, " & _
                                        "[CompanyTypeShow] = @CompanyTypeShow " & _
                                      "WHERE " & _
                                        "[CompanyTypeID] = @CompanyTypeID"

            Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.Add("@CompanyTypeName", SqlDbType.NVarChar).Value = strCompanyTypeName
                scCommand.Parameters.Add("@CompanyTypeShow", SqlDbType.Bit).Value = blnCompanyTypeShow
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

    ''' <summary>
    ''' Column-selective update inside the caller's transaction. Parameter names map to columns as
    ''' in the other ParamArray overloads, and the command is enlisted in stTransaction so it can
    ''' run on a connection with a pending transaction.
    ''' </summary>
    Friend Shared Sub Update(
                    ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal stTransaction As SqlClient.SqlTransaction, _
                    ByVal lngCompanyTypeID As Long, _
                    ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim aColumn As New List(Of String)

        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aColumn.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [xCompanyTypes] SET " & String.Join(", ", aColumn.ToArray()) & " WHERE [CompanyTypeID] = @CompanyTypeID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.Update: Error updating record in table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Sub

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Reads the whole table and returns its first row, or Nothing when the table is empty, since
    ''' the function result is never assigned in that case. The query has no ORDER BY, so which row
    ''' comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrxCompanyTypes
        Try
            Const cstrSql As String = "SELECT " & _
                                        "[CompanyTypeID], " & _
                                        "[CompanyTypeName], " & _
                                        "[CompanyTypeShow] " & _
                                      "FROM [xCompanyTypes]"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(cstrSql, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The typed table is filled by the adapter, which maps the three selected
                        ' columns into it.
                        Using dtTable As New clsDtxCompanyTypes()
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' With Option Strict Off the row is converted implicitly to the
                                ' function's row type.
                                GetDataRow = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every parameter's value, or Nothing when none
    ''' match. Each parameter name minus "@" names a column, and all conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxCompanyTypes
        Try
            Dim astrCriteria As New List(Of String)

            Dim strSql As String = "SELECT " & _
                                        "[CompanyTypeID], " & _
                                        "[CompanyTypeName], " & _
                                        "[CompanyTypeShow] " & _
                                   "FROM [xCompanyTypes]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: parameters @CompanyTypeName and @CompanyTypeShow give
                ' "[CompanyTypeName] = @CompanyTypeName" and "[CompanyTypeShow] =
                ' @CompanyTypeShow".
                astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Without parameters no WHERE clause is added, so the call behaves like the
            ' parameterless GetDataRow. A parameter whose value is DBNull matches no row, because
            ' "= NULL" is never true under the default ANSI_NULLS setting.
            If astrCriteria.Count > 0 Then strSql = strSql & " WHERE " & Join$(astrCriteria.ToArray(), " AND ")

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' The same parameter objects that produced the WHERE text are bound here, so
                    ' names and values stay in step.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtxCompanyTypes
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                GetDataRow = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxCompanyTypes
        Try
            Dim astrCriteria As New List(Of String)

            Dim strSql As String = "SELECT " & _
                                        "[CompanyTypeID], " & _
                                        "[CompanyTypeName], " & _
                                        "[CompanyTypeShow] " & _
                                   "FROM [xCompanyTypes]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The check looks at the runtime type of Value, so a Boolean, a number, DBNull or
                ' Nothing falls through to the equality branch.
                If TypeOf spParam.Value Is String Then
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions are combined with AND, so a row must satisfy every LIKE and every
            ' equality; without parameters the first row of the whole table is returned.
            If astrCriteria.Count > 0 Then strSql = strSql & " WHERE " & Join$(astrCriteria.ToArray(), " AND ")

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtxCompanyTypes
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' Nothing is returned when no row matches, because the function
                                ' result is left unassigned.
                                GetDataRowLike = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch Exc As System.Threading.ThreadAbortException
            Throw
        Catch Exc As Exception
            Throw New System.ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & Exc.Message, Exc)
        End Try
    End Function

#End Region

End Class
