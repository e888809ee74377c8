' Shared data-access members for the iJobContacts table: four Update overloads write a row
' identified by JobContactsID, and the GetDataRow, GetDataRowLike, GetDataTable and
' GetDataTableSort functions read rows into a clsDtiJobContacts table. Each Update runs on a
' connection the caller passes in, and two overloads also enlist in the caller's SqlTransaction,
' so the caller owns opening, committing and closing. Each read opens and disposes its own
' connection built from ApplicationVariables.gConnectionString, so reads never see an uncommitted
' transaction passed to Update on another connection. The ParamArray overloads turn each
' SqlParameter name into a column name, so "@JobID" becomes "[JobID] = @JobID" in the SET or WHERE
' list. Every failure except ThreadAbortException is rethrown as an ApplicationException that
' names the method and table and keeps the original exception as InnerException.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJobContacts

#Region "Methods"

#Region "IUD"


    ''' <summary>
    ''' 	Update row(s) in table "iJobContacts".
    ''' </summary>
    ''' <param name="scConnection">  A SqlClient.SqlConnection object with a connection to the database. </param>
    ''' <param name="guidJobContactsID"> WHERE condition. </param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidJobContactsID As System.Guid, ByVal guidJobContactTypeID As Nullable(Of System.Guid), ByVal decJobID As Nullable(Of Decimal), ByVal strJobContactName As String, ByVal strJobContactPhone As String, ByVal strJobContactMobile As String, ByVal strJobContactEmail As String, ByVal blnJobContactIsActive As Nullable(Of Boolean))
        Try
            Dim strSQL As String
            ' Every data column is listed in the SET clause, so this overload overwrites the whole
            ' row: a Nothing argument writes NULL into that column rather than leaving the stored
            ' value unchanged.
            strSQL = "UPDATE [iJobContacts] SET " _
                & "[JobContactTypeID] = @JobContactTypeID, [JobID] = @JobID, [JobContactName] = @JobContactName, [JobContactPhone] = @JobContactPhone, [JobContactMobile] = @JobContactMobile, [JobContactEmail] = @JobContactEmail, [JobContactIsActive] = @JobContactIsActive" _
                & " WHERE [JobContactsID] = @JobContactsID"

            ' ExecuteNonQuery needs scConnection to be open already, because this method neither
            ' opens nor closes the caller's connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
                ' A parameter whose Value is Nothing is not sent as SQL NULL by ADO.NET, so each
                ' missing argument is mapped to DBNull.Value. For example, decJobID = Nothing
                ' gives [JobID] = NULL, and decJobID = 42 gives [JobID] = 42.
                If guidJobContactTypeID Is Nothing Then
                    scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                End If
                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                ' Strings use the same Nothing test, so an empty string "" is stored as an empty
                ' NVarChar value and only Nothing becomes NULL.
                If strJobContactName Is Nothing Then
                    scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
                End If
                If strJobContactPhone Is Nothing Then
                    scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
                End If
                If strJobContactMobile Is Nothing Then
                    scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
                End If
                If strJobContactEmail Is Nothing Then
                    scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
                End If
                If blnJobContactIsActive Is Nothing Then
                    scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
                End If
                ' The affected-row count is discarded, so an ID that matches no row finishes
                ' without any error and the caller cannot tell that nothing was written.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so the catch below never wraps a thread
            ' abort in an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception stays as InnerException, so SqlException details such as the
            ' error number remain available to callers.
            Throw New ApplicationException("clsDbiJobContacts.Update: Error updating record in table ""iJobContacts"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' 	Update row(s) in table "iJobContacts".
    ''' </summary>
    ''' <param name="scConnection">  A SqlClient.SqlConnection object with a connection to the database. </param>
    ''' <param name="guidJobContactsID"> WHERE condition. </param>
    ''' <param name="aspParams"> An array of SqlClient.SqlParameter objects. </param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidJobContactsID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)
        Try
            ' Only the columns named by the caller's parameters are written, so columns without a
            ' parameter keep their stored values, unlike the full-row overload above.
            Dim astrFieldSet As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                ' Each name must start with "@" because it is used both as the SQL placeholder
                ' and, after stripping, as the column name. A name such as "JobID" is rejected
                ' here before any SQL is built.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' TrimStart removes only leading "@" characters, so "@JobContactEmail" becomes
                ' "[JobContactEmail] = @JobContactEmail". The parameter name must therefore equal
                ' a real column name.
                astrFieldSet.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String
            ' With parameters "@JobContactName" and "@JobContactIsActive", this produces: UPDATE
            ' [iJobContacts] SET [JobContactName] = @JobContactName, [JobContactIsActive] =
            ' @JobContactIsActive WHERE [JobContactsID] = @JobContactsID.
            strSQL = "UPDATE [iJobContacts] SET " & String.Join(", ", astrFieldSet.ToArray()) & " WHERE [JobContactsID] = @JobContactsID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
                ' The caller's parameter objects are attached to this command as they are, so
                ' their SqlDbType and Value (including DBNull.Value for NULL) are whatever the
                ' caller set.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.Update: Error updating record in table ""iJobContacts"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' 	Update row(s) in table "iJobContacts".
    ''' </summary>
    ''' <param name="scConnection">  A SqlClient.SqlConnection object with a connection to the database. </param>
    ''' <param name="stTransaction">  A SqlClient.SqlTransaction object with a transaction using the connection. </param>
    ''' <param name="guidJobContactsID"> WHERE condition. </param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactsID As System.Guid, ByVal guidJobContactTypeID As Nullable(Of System.Guid), ByVal decJobID As Nullable(Of Decimal), ByVal strJobContactName As String, ByVal strJobContactPhone As String, ByVal strJobContactMobile As String, ByVal strJobContactEmail As String, ByVal blnJobContactIsActive As Nullable(Of Boolean))
        Try
            Dim strSQL As String
            strSQL = "UPDATE [iJobContacts] SET " _
                & "[JobContactTypeID] = @JobContactTypeID, [JobID] = @JobID, [JobContactName] = @JobContactName, [JobContactPhone] = @JobContactPhone, [JobContactMobile] = @JobContactMobile, [JobContactEmail] = @JobContactEmail, [JobContactIsActive] = @JobContactIsActive" _
                & " WHERE [JobContactsID] = @JobContactsID"

            ' Passing stTransaction enlists the command in the caller's transaction, so the write
            ' becomes permanent only when the caller commits. The transaction must belong to
            ' scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
                ' The null-to-DBNull mapping and full-row overwrite work the same as in the
                ' non-transactional full-column Update.
                If guidJobContactTypeID Is Nothing Then
                    scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                End If
                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If strJobContactName Is Nothing Then
                    scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
                End If
                If strJobContactPhone Is Nothing Then
                    scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
                End If
                If strJobContactMobile Is Nothing Then
                    scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
                End If
                If strJobContactEmail Is Nothing Then
                    scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
                End If
                If blnJobContactIsActive Is Nothing Then
                    scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
                End If
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.Update: Error updating record in table ""iJobContacts"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' 	Update row(s) in table "iJobContacts".
    ''' </summary>
    ''' <param name="scConnection">  A SqlClient.SqlConnection object with a connection to the database. </param>	
    ''' <param name="stTransaction">  A SqlClient.SqlTransaction object with a transaction using the connection. </param>
    ''' <param name="guidJobContactsID"> WHERE condition. </param>
    ''' <param name="aspParams"> An array of SqlClient.SqlParameter objects. </param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactsID As System.Guid, ByVal ParamArray aspParams() As SqlParameter)
        Try
            ' This builds the SET list exactly as the non-transactional ParamArray Update does;
            ' only the command construction below differs.
            Dim astrFieldSet As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                astrFieldSet.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String
            strSQL = "UPDATE [iJobContacts] SET " & String.Join(", ", astrFieldSet.ToArray()) & " WHERE [JobContactsID] = @JobContactsID"

            ' The statement runs inside stTransaction, so a later rollback by the caller undoes
            ' this partial-column update.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.Update: Error updating record in table ""iJobContacts"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Selects"


    ''' <summary>
    ''' 	Return the first matching or no data row.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDriJobContacts object filled with the first row returned from the SELECT, or Nothing if no row is returned. </returns>
    Friend Shared Function GetDataRow() As clsDriJobContacts
        ' driRow stays Nothing when the query returns no rows, and that Nothing is what the caller
        ' receives.
        Dim driRow As clsDriJobContacts = Nothing
        Try
            Dim strSQL As String
            ' There is no WHERE and no ORDER BY, so the "first" row is whichever row SQL Server
            ' returns first, and no particular ordering determines it.
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            ' Each read creates, opens and disposes its own connection from the global connection
            ' string, so it needs no connection from the caller.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiData As New clsDtiJobContacts()

                            ' Fill loads every row returned by the SELECT into the typed table,
                            ' even though only the first row is kept.
                            sdaAdapter.Fill(dtiData)
                            ' The cast relies on clsDtiJobContacts creating its rows as
                            ' clsDriJobContacts. An empty result leaves driRow as Nothing.
                            If dtiData.Rows.Count > 0 Then driRow = CType(dtiData.Rows(0), clsDriJobContacts)

                        End Using

                    End Using

                End Using

                ' If an exception skips this Close, End Using still disposes the connection, which
                ' also closes it.
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Fill and Open failures, such as a bad connection string or a missing table, arrive
            ' here wrapped with the method name.
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function


    ''' <summary>
    ''' 	Return the first matching or no data row.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDriJobContacts object filled with the first row returned from the SELECT, or Nothing if no row is returned. </returns>
    ''' <param name="aspParams"> WHERE condition. </param>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContacts
        Dim driRow As clsDriJobContacts = Nothing
        Try
            ' Each parameter becomes one equality test, and all tests are joined with AND, so a
            ' row must match every supplied value.
            Dim astrWhere As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Trim strips "@" from both ends of the name, whereas the Update overloads use
                ' TrimStart. A parameter whose Value is DBNull matches no rows, because "= NULL"
                ' is not true under SQL Server's default ANSI_NULLS setting.
                astrWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            ' With no parameters, no WHERE is added and this behaves like the parameterless
            ' GetDataRow. With "@JobID" and "@JobContactIsActive", the clause becomes WHERE
            ' [JobID] = @JobID AND [JobContactIsActive] = @JobContactIsActive.
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The caller's SqlParameter objects join this command's collection. The
                    ' placeholders built above work only because each placeholder is the
                    ' parameter's own name.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiData As New clsDtiJobContacts()

                            sdaAdapter.Fill(dtiData)
                            ' When several rows match, only the first one returned is kept, and
                            ' without ORDER BY no ordering decides which one that is.
                            If dtiData.Rows.Count > 0 Then driRow = CType(dtiData.Rows(0), clsDriJobContacts)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function


    ''' <summary>
    ''' 	Return the first matching or no data row.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDriJobContacts object filled with the first row returned from the SELECT, or Nothing if no row is returned. </returns>
    ''' <param name="aspParams"> WHERE condition. </param>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContacts
        Dim driRow As clsDriJobContacts = Nothing
        Try
            ' Works like the parameterised GetDataRow, except that the comparison operator is
            ' chosen per parameter from the type of its Value.
            Dim astrWhere As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Only a Value that is a .NET String takes the LIKE branch. DBNull, numbers,
                ' Guids, and a value set through SqlValue as a SqlString all fall through to "=".
                If TypeOf spCurrent.Value Is String Then
                    ' For LIKE, the caller supplies any wildcards in the value. For example,
                    ' "@JobContactName" = "Sm%" matches names starting with "Sm", while "Smith"
                    ' with no wildcard matches much as equality would.
                    astrWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' Non-string values keep exact matching, so a filter mixing a pattern and an
                    ' ID reads, for example, [JobContactName] LIKE @JobContactName AND [JobID] =
                    ' @JobID.
                    astrWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            Dim strSQL As String
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"
            ' Mixed clauses are joined with AND, so a row must satisfy every pattern and every
            ' equality. With no parameters, this returns the first row of the whole table.
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiData As New clsDtiJobContacts()

                            sdaAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then driRow = CType(dtiData.Rows(0), clsDriJobContacts)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message text names GetDataRow, so callers see that name even when this LIKE
            ' variant is the one that failed.
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function
    ''' <summary>
    ''' Reads the single row whose JobContactsID equals the given Guid, returning Nothing when no
    ''' row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidJobContactsID As System.Guid) As clsDriJobContacts
        Dim driRow As clsDriJobContacts = Nothing
        Try
            Dim strSQL As String
            ' The ID is fixed as the only filter, so at most the row or rows with that
            ' JobContactsID come back, and the first is returned.
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the type from the Guid argument, which gives a
                    ' UniqueIdentifier parameter matching the explicit typing used in Update.
                    scCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiData As New clsDtiJobContacts()

                            sdaAdapter.Fill(dtiData)
                            ' A missing ID is not an error; the caller receives Nothing and must
                            ' test for it before reading any field.
                            If dtiData.Rows.Count > 0 Then driRow = CType(dtiData.Rows(0), clsDriJobContacts)

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function


    ''' <summary>
    ''' 	Return all rows.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDtiJobContacts object containing all data from the table. </returns>
    Friend Shared Function GetDataTable() As clsDtiJobContacts
        ' dtiData is assigned only inside the Try. Every failure path throws, so the Return below
        ' is reached only after Fill has run.
        Dim dtiData As clsDtiJobContacts
        Try
            Dim strSQL As String
            ' There is no filter and no ORDER BY, so the whole table is loaded in whatever order
            ' the server returns it.
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiData = New clsDtiJobContacts()
                        ' An empty table still gives a clsDtiJobContacts with zero rows, not
                        ' Nothing, so callers can loop over Rows without a null check.
                        sdaAdapter.Fill(dtiData)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        ' The returned table is not tied to the connection that filled it, so it stays usable
        ' after that connection has been disposed.
        Return dtiData
    End Function


    ''' <summary>
    ''' 	Return all rows ordered.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDtiJobContacts object containing all data from the table. </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiJobContacts
        Dim dtiData As clsDtiJobContacts
        Try
            ' strOrderBy is appended to the SQL text rather than passed as a parameter, so only
            ' word characters, square brackets, whitespace, commas and dots are allowed.
            ' "[JobContactName] DESC, JobID" passes, while any text containing ";", "'" or "-" is
            ' rejected before the query runs.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strSQL As String
            ' Sort direction and several columns come through the ORDER BY text unchanged. For
            ' example, "JobID DESC" sorts the largest JobID first.
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiData = New clsDtiJobContacts
                        sdaAdapter.Fill(dtiData)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetDataTable, so a failed sort query is reported under that name.
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiData
    End Function


    ''' <summary>
    ''' 	Return all matching rows.
    ''' </summary>
    ''' <returns>  A clsDbiJobContacts.
    ''' clsDtiJobContacts object containing all data from the table. </returns>
    ''' <param name="aspParams"> WHERE condition. </param>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContacts
        Dim dtiData As clsDtiJobContacts
        Try
            ' Every parameter becomes an equality test joined with AND. No parameters means no
            ' WHERE clause, which returns every row, as the parameterless GetDataTable does.
            Dim astrWhere As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Columns must be named exactly through the parameter names: "@JobContactIsActive"
                ' with Value True produces [JobContactIsActive] = @JobContactIsActive and keeps
                ' only active contacts.
                astrWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String
            strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The parameters must be attached to the command before the adapter runs Fill,
                    ' because the SQL text already refers to each placeholder.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiData = New clsDtiJobContacts()
                        ' All matching rows are loaded, so a filter on JobID alone returns every
                        ' contact for that job. No match gives an empty table, not Nothing.
                        sdaAdapter.Fill(dtiData)

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiData
    End Function

#End Region

#End Region

End Class
