Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDbiInventoryCheckOut

#Region "GetDataRow"
    ''' <summary>
    ''' Gets the data row.
    ''' <example>This shows how to call the <see cref="GetDataRow()">GetDataRow</see> method.
    ''' <code>Dim dReturn As clsDbiInventoryCheckOut.clsDriInventoryCheckOut
    ''' dReturn = GetDataRow()</code></example>
    ''' <remarks>Call the <see cref="GetDataTable()">GetDataTable</see> method
    ''' instead if all records of the table are required.</remarks>
    ''' </summary>
    ''' <returns>The query returns the first matching <see
    ''' cref="clsDbiInventoryCheckOut.clsDriInventoryCheckOut">clsDriInventoryCheckOut</see>, or
    ''' <b>Nothing</b> if no matching record could be found.</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataRow() _
     As clsDbiInventoryCheckOut.clsDriInventoryCheckOut

        ' With no filter and no sort, this returns whichever row the server delivers first, or
        ' Nothing when the table is empty.
        Try

            ' create SQL command
            Const cstrSQLCmd As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Open sits inside the Using block, so the connection is disposed even when
                ' opening fails. A bad connection string or an unreachable server surfaces here
                ' and is wrapped by the catch below.
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(cstrSQLCmd, cnDB)

                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Using dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                            ' execute query
                            daDB.Fill(dtDB)

                            ' Fill reads every matching row, but only the first one is returned.
                            ' With no ORDER BY, which row comes first is up to the server. The
                            ' cast assumes that clsDtiInventoryCheckOut creates rows of type
                            ' clsDriInventoryCheckOut.
                            If dtDB.Rows.Count > 0 Then
                                Return DirectCast(dtDB.Rows(0),
                                 clsDbiInventoryCheckOut.clsDriInventoryCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using

            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so that a thread abort is not wrapped
            ' and reported as a data error.
            Throw
        Catch exc As Exception
            ' Every other failure is wrapped with the method name and the table name, and the
            ' original exception is kept as InnerException. This includes the parameter-name check
            ' above as well as connection and query errors.
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data row.
    ''' <example>This shows how to call the <see cref="GetDataRow(SqlClient.SqlParameter[  ])">
    ''' GetDataRow</see> method.
    ''' <code>Dim dReturn As clsDbiInventoryCheckOut.clsDriInventoryCheckOut
    ''' dReturn = GetDataRow(New SqlParameter("@InventoryCheckOutID", lngInventoryCheckOutID))</code>
    ''' </example>
    ''' </summary>
    ''' <param name="aspParams"> The parameters used in the <b cref="WHERE"> WHERE </b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns the first matching <see
    ''' cref="clsDbiInventoryCheckOut.clsDriInventoryCheckOut">clsDriInventoryCheckOut</see>, or
    ''' <b>Nothing</b> if no matching record could be found.</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams _
     As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDriInventoryCheckOut

        ' Returns the first row whose columns equal all the given parameter values. An empty
        ' parameter list means no filter is applied.
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The parameter name doubles as the column name, so it must be "@" followed by the
                ' exact column name. This check runs inside the Try, so the caller receives it
                ' wrapped in the "Error retrieving data" ApplicationException rather than as a
                ' bare one.
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes every leading and trailing "@". For example
                ' "@InventoryCheckOutJobNo" gives "[InventoryCheckOutJobNo] =
                ' @InventoryCheckOutJobNo". The name is not compared with the column list here, so
                ' an unknown name only fails when the server runs the query.
                lstrWhereClause.Add(
                 "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                 & spParam.ParameterName)
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            ' When no parameters are given, no WHERE clause is added and the query covers the
            ' whole table. Several parameters are joined with AND. For example, two give "WHERE
            ' [InventoryCheckOutSiteName] = @InventoryCheckOutSiteName AND
            ' [InventoryCheckOutIsReturn] = @InventoryCheckOutIsReturn".
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Using dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                            ' execute query
                            daDB.Fill(dtDB)

                            ' Only the first of the matching rows is returned, in the order the
                            ' server delivers them. Returning from inside the Using blocks still
                            ' disposes the adapter, command and connection.
                            If dtDB.Rows.Count > 0 Then
                                Return DirectCast(dtDB.Rows(0),
                                 clsDbiInventoryCheckOut.clsDriInventoryCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using

            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException passes through unwrapped; all other exceptions are wrapped
            ' below.
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data row based on a partial match. 
    ''' This function relies on all strings using the SQL 'LIKE operator.
    ''' <example>This shows how to call the <see cref="GetDataRowLike(SqlClient.SqlParameter[  ])">
    ''' GetDataRowLike</see> method.
    ''' <code>Dim dReturn As clsDbiInventoryCheckOut.clsDriInventoryCheckOut
    ''' dReturn = GetDataRowLike(New SqlParameter("@InventoryCheckOutID", lngInventoryCheckOutID))</code>
    ''' </example>
    ''' </summary>
    ''' <param name="aspParams"> The parameters used in the <b cref="WHERE">WHERE</b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns the first matching <see
    ''' cref="clsDbiInventoryCheckOut.clsDriInventoryCheckOut">clsDriInventoryCheckOut</see>, or
    ''' <b>Nothing</b> if no matching record could be found.</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams _
     As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDriInventoryCheckOut

        ' Works the same as GetDataRow(ParamArray), except that String values are compared with
        ' LIKE instead of "=".
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only values whose runtime type is String are compared with LIKE. No wildcards
                ' are added, so the caller must put them in the value: "Smi%" matches "Smith",
                ' while "Smith" without a wildcard behaves like an exact match. A "%" or "_" meant
                ' literally also acts as a wildcard.
                If TypeOf spParam.Value Is String Then
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " _
                     & spParam.ParameterName)
                Else
                    ' Numbers, dates, Boolean values, DBNull and Nothing all land here and use
                    ' "=". A DBNull value compared with "=" matches no rows while ANSI_NULLS is
                    ' on, which is the SqlClient default.
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                     & spParam.ParameterName)
                End If
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Using dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                            ' execute query
                            daDB.Fill(dtDB)

                            ' Only the first of the matching rows is returned, and the order is
                            ' not defined because there is no ORDER BY.
                            If dtDB.Rows.Count > 0 Then
                                Return DirectCast(dtDB.Rows(0),
                                 clsDbiInventoryCheckOut.clsDriInventoryCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using

            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException passes through unwrapped; all other exceptions are wrapped
            ' below.
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table " & _
             """iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data row.
    ''' <example>This shows how to call the <see cref="GetDataRow(Long)">GetDataRow</see> method.
    ''' <code>Dim dReturn As clsDbiInventoryCheckOut.clsDriInventoryCheckOut
    ''' dReturn = GetDataRow(lngInventoryCheckOutID)</code></example>
    ''' Call the <see cref="GetDataTable()">GetDataTable</see> method instead if all records of the
    ''' table are required.
    ''' </summary>
    ''' <param name="lngInventoryCheckOutID">The Primary Key value of the record that should be
    ''' fetched.<br></br></param>
    ''' <returns>The query returns the matching <see
    ''' cref="clsDbiInventoryCheckOut.clsDriInventoryCheckOut">clsDriInventoryCheckOut</see>, if the
    ''' ID could be found; <b>Nothing</b> otherwise.</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataRow(ByVal lngInventoryCheckOutID As Long) _
     As clsDbiInventoryCheckOut.clsDriInventoryCheckOut

        ' The Long is passed through AddWithValue, which types the parameter as bigint. Nothing is
        ' returned when no row carries this ID.
        Try

            ' create SQL command
            Const cstrSQLCmd As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(cstrSQLCmd, cnDB)

                    ' declare parameters
                    cmDB.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Using dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
                            ' execute query
                            daDB.Fill(dtDB)

                            ' When several rows shared the ID, only the first would be returned.
                            If dtDB.Rows.Count > 0 Then
                                Return DirectCast(dtDB.Rows(0),
                                 clsDbiInventoryCheckOut.clsDriInventoryCheckOut)
                            End If
                        End Using
                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using

            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function
#End Region

#Region "GetDataTable"
    ''' <summary>
    ''' Gets the data table.
    ''' <example>This shows how to call the <see cref="GetDataTable()">GetDataTable</see> method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTable()</code></example>
    ''' <remarks>Use the <see cref="GetDataRow()">GetDataRow</see> method instead if only one single
    ''' record must be fetched (when using the table's Primary Key, for example).</remarks>
    ''' </summary>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTable() _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' The result table is not inside a Using block, so it outlives this call and the caller
        ' owns it. When the table holds no rows, an empty table is returned rather than Nothing.
        Try

            ' select all columns
            Const cstrSQLCmd As String = "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(cstrSQLCmd, cnDB)

                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data table.
    ''' <example>This shows how to call the <see cref="GetDataTableSort(String)">GetDataTable</see>
    ''' method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTableSort(strOrderBy)</code></example>
    ''' <remarks>Use the <see cref="GetDataRow()">GetDataRow</see> method instead if only one single
    ''' record must be fetched (when using the table's Primary Key, for example).</remarks>
    ''' </summary>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' The ORDER BY text is built before the connection opens, so an invalid sort expression
        ' throws without any database call. That error is still wrapped by the catch below.
        Try

            ' select all columns
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] ORDER BY " & GetOrderByClause(strOrderBy)

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException passes through unwrapped. Sort errors from GetOrderByClause
            ' reach the catch below and are reported as data errors.
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data table.
    ''' <example>This shows how to call the <see cref="GetDataTable(SqlClient.SqlParameter[  ])">
    ''' GetDataTable</see> method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTable(New SqlParameter("@TeamContactID",
    ''' lngTeamContactID))</code></example>
    ''' </summary>
    ''' <param name="aspParams"> The parameters used in the <b cref="WHERE"> WHERE </b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and all matching records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams _
     As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' Uses the same equality filter as GetDataRow(ParamArray) but returns every matching row.
        ' An empty parameter list returns the whole table, and no match gives an empty table.
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrWhereClause.Add(
                 "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                 & spParam.ParameterName)
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data table.
    ''' <example>This shows how to call the <see
    ''' cref="GetDataTableSort(String, SqlClient.SqlParameter[  ])">GetDataTable</see> method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTableSort(strOrderBy, New
    ''' SqlParameter("@InventoryLocationID", lngInventoryLocationID))</code></example>
    ''' </summary>
    ''' <param name="aspParams"> The parameters used in the <b cref="WHERE"> WHERE </b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and all matching records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
     , ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' Applies the equality filter first and then the validated sort. A bad sort expression
        ' throws before the connection opens.
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrWhereClause.Add(
                 "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                 & spParam.ParameterName)
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' The ORDER BY clause must follow the WHERE clause, so any further clause has to be
            ' inserted between them.
            strSQLCmd &= " ORDER BY " & GetOrderByClause(strOrderBy)
            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            ' Invalid sort text and parameter-name errors are reported here with the same message
            ' as query failures, so InnerException holds the actual cause.
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data table based on a partial match.
    ''' This function relies on all strings using the SQL 'LIKE operator.
    ''' <example>This shows how to call the <see cref="GetDataTableLike(SqlClient.SqlParameter[
    ''' ])">GetDataTableLike</see> method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTableLike(New
    ''' SqlParameter("@InventoryLocationID", lngInventoryLocationID))</code></example>
    ''' </summary>
    ''' <param name="aspParams"> The parameters used in the <b cref="WHERE"> WHERE </b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and all matching records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams _
     As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' Uses the same LIKE rules as GetDataRowLike but returns every matching row, and an empty
        ' table when nothing matches.
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The LIKE and "=" rules are the same as in GetDataRowLike; here every matching
                ' row is kept.
                If TypeOf spParam.Value Is String Then
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " _
                     & spParam.ParameterName)
                Else
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                     & spParam.ParameterName)
                End If
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Gets the data table based on a partial match.
    ''' This function relies on all strings using the SQL 'LIKE operator.
    ''' <example>This shows how to call the <see cref="GetDataTableLikeSort(String,
    ''' SqlClient.SqlParameter[  ])">GetDataTableSort</see> method.
    ''' <code>Dim dtInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
    ''' dtInventoryCheckOut = clsDbiInventoryCheckOut.GetDataTableLikeSort(strOrderBy, New
    ''' SqlParameter("@InventoryLocationID", lngInventoryLocationID))</code></example>
    ''' </summary>
    ''' <param name="aspParams">The parameters used in the <b cref="WHERE"> WHERE </b> clause of the
    ''' command. You can pass more than one <see cref="SqlClient.SqlParameter">SqlParameter</see>
    ''' here.</param>
    ''' <returns>The query returns a <see
    ''' cref="clsDbiInventoryCheckOut.clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see>
    ''' containing all fields and all matching records of table "iInventoryCheckOut".</returns>
    ''' <exception cref="system.ApplicationException">ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " + exc.Message,
    ''' exc)</exception>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String _
     , ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
     As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

        ' Combines the LIKE filter with the validated sort. Both are checked before the connection
        ' opens.
        Try

            ' create WHERE clause by enumerating the given parameters
            Dim lstrWhereClause As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                 Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The LIKE and "=" rules are the same as in GetDataRowLike; the sort is applied
                ' after the filter.
                If TypeOf spParam.Value Is String Then
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " _
                     & spParam.ParameterName)
                Else
                    lstrWhereClause.Add(
                     "[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " _
                     & spParam.ParameterName)
                End If
            Next
            ' create SQL command
            Dim strSQLCmd As String = _
             "SELECT [InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"
            If lstrWhereClause.Count > 0 Then _
             strSQLCmd &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")

            ' The ORDER BY clause is appended after the WHERE clause, as SQL requires.
            strSQLCmd &= " ORDER BY " & GetOrderByClause(strOrderBy)

            ' open data connection
            Using cnDB As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnDB.Open()
                ' prepare command object
                Using cmDB As New SqlClient.SqlCommand(strSQLCmd, cnDB)

                    ' add parameters to command object
                    cmDB.Parameters.AddRange(aspParams)
                    ' create data adapter
                    Using daDB As New SqlClient.SqlDataAdapter(cmDB)
                        ' create data table
                        Dim dtDB As New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

                        ' execute query
                        daDB.Fill(dtDB)

                        ' return result data table
                        Return dtDB

                    End Using
                End Using
                ' close connection
                cnDB.Close()
            End Using


            ' catch unexpected errors
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exc As Exception
            Throw New ApplicationException(
             "clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " _
             & exc.Message, exc)
        End Try

        ' indicate failure
        Return Nothing

    End Function

    ''' <summary>
    ''' Turns the caller's sort text into an ORDER BY list. Every column name is taken from the
    ''' fixed list below, and anything else throws. Each comma-separated term is a column name,
    ''' optionally in square brackets, followed by an optional ASC or DESC in any case. For example
    ''' "inventorycheckoutdate desc, [InventoryCheckOutID]" becomes "[InventoryCheckOutDate] DESC,
    ''' [InventoryCheckOutID]". Only the list's own spelling and the two keywords reach the SQL
    ''' text, never the caller's characters.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim astrColumns() As String = {"InventoryCheckOutID", "InventoryItemTrackingID", "InventoryCheckOutDate", "InventoryCheckOutSiteName", "InventoryCheckOutLocationName", "InventoryCheckOutQuantity", "InventoryCheckOutNote", "InventoryCheckOutFirstName", "InventoryCheckOutLastName", "InventoryCheckOutJobNo", "InventoryCheckOutDueDate", "InventoryCheckOutUserName", "InventoryCheckOutIsReturn", "InventoryCheckOutReturnDate", "InventoryCheckOutIsRemain"}
        Dim lstrTerms As New List(Of String)
        ' Nothing is treated as an empty string. That still splits into one empty term and fails
        ' as an invalid sort expression, so a sort is always required. A trailing or doubled comma
        ' fails the same way, because it yields an empty term.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Tabs, carriage returns and line feeds count as blanks, and repeated blanks are
            ' dropped, so "InventoryCheckOutDate   DESC" gives two parts. A third word, as in
            ' "InventoryCheckOutDate DESC X", is rejected by the length check.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then _
             Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            ' At most one enclosing pair of brackets is removed, and only when both are present.
            ' "[InventoryCheckOutID" keeps its bracket and then fails the column lookup.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
             strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' The lookup ignores case, and the spelling returned from astrColumns is the one
            ' written into the SQL. The same column may be listed more than once; that is not
            ' rejected here.
            Dim strMatch As String = Array.Find(astrColumns,
             Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then _
             Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            ' With no direction word the term stays bare, so the server's default ascending order
            ' applies to that column.
            Dim strDirection As String = String.Empty
            If astrParts.Length = 2 Then
                ' The direction is upper-cased before the check, so "desc", "Desc" and "DESC" are
                ' all accepted and written as "DESC".
                strDirection = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
                 Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                strDirection = " " & strDirection
            End If
            lstrTerms.Add("[" & strMatch & "]" & strDirection)
        Next
        ' Terms keep the caller's order, which sets their sort priority.
        Return Join(lstrTerms.ToArray(), ", ")
    End Function

#End Region

End Class
