Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryCheckIn
#Region " Select methods "

#Region " Recordset "

    ''' <summary>
    ''' Returns a <see cref="clsDsiInventoryCheckIn">DataSet</see> containing matching records from <c>iInventoryCheckIn</c>.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection on which to run the query.</param>
    ''' <param name="aspParams">An array of SqlParameters to search records by.</param>
    ''' <returns>A <see cref="clsDsiInventoryCheckIn">DataSet</see> containing the matching records.</returns>
    ''' <remarks>All parameter names must correspond to column names and begin with <c>@</c>.</remarks>
    Friend Shared Function GetRecordLike(
      ByVal scConnection As SqlConnection,
      ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckIn

        ' This method takes no transaction. On a connection with an open local transaction the
        ' command is not enlisted, and SqlClient refuses to run it.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                ' The name serves both as the column and as the placeholder, and SQL Server
                ' placeholders need the leading "@", so a bare name could not be bound.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the caller sees it wrapped by the outer
                    ' catch, with this message in the InnerException.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                ' Only values typed as String get LIKE, and the caller supplies any wildcards.
                ' "%bolt%" matches notes containing "bolt", while "bolt" with no wildcard behaves
                ' like equality. A value of Nothing, a Char or a SqlString falls to the "="
                ' branch.
                If TypeOf (spParam.Value) Is String Then
                    ' Trim removes "@" from both ends of the name, so "@JobID" gives the column
                    ' "[JobID]" while the placeholder keeps its "@".
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A DBNull value produces "= @name", which matches no rows under the default
                    ' ANSI_NULLS setting, since NULL never compares equal.
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                ' All criteria are joined with AND, so every one must hold. "@JobID" = 12 with
                ' "@InventoryCheckInNote" = "%bolt%" gives "WHERE [JobID] = @JobID AND
                ' [InventoryCheckInNote] LIKE @InventoryCheckInNote". With no parameters there is
                ' no WHERE clause and every row is returned.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create and fill the data table
                    Dim dstDataSet As New clsDsiInventoryCheckIn

                    ' Fill puts the rows into the set's table named "iInventoryCheckIn", adding a
                    ' table of that name if the set has none. Fill opens a closed connection and
                    ' closes it again afterwards, and it leaves an already open connection open.
                    sdaAdapter.Fill(dstDataSet, "iInventoryCheckIn")

                    'return the data set
                    Return dstDataSet
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort thrown by Response.Redirect, etc
            Throw
        Catch excError As Exception
            'some sort of real error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

#End Region

#Region " DataRow "

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see> containing the requested <c>iInventoryCheckIn</c> record.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection on which to run the query.</param>
    ''' <returns>A populated <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see>.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDriInventoryCheckIn

        ' The transaction must be the one pending on the connection, if any. SqlClient will not
        ' run a command on a connection with a pending local transaction unless the command
        ' carries it. With no WHERE or ORDER BY, the "first" row is whichever the server returns
        ' first, which SQL does not fix, so any record may come back when the table holds several.
        Try
            'This is the SELECT statement
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'create a SqlDataAdapter to run the adapter
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Using dtbDataTable As New clsDtiInventoryCheckIn
                        'load the records into the table
                        sdaAdapter.Fill(dtbDataTable)

                        'return the first row
                        If dtbDataTable.Rows.Count > 0 Then
                            'return the first row
                            Return DirectCast(dtbDataTable.Rows(0), clsDriInventoryCheckIn)
                        Else
                            ' Nothing, not an exception, signals an empty table, so callers must
                            ' test the result before use.
                            Return Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see> containing the requested <c>iInventoryCheckIn</c> record.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection on which to run the query.</param>
    ''' <param name="aspParams">An array of SqlParameters to search records by.</param>
    ''' <returns>A populated <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see>.</returns>
    ''' <remarks>All parameter names must correspond to column names and begin with <c>@</c>.</remarks>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn

        ' Every criterion is compared with "=", even strings, so text must match exactly and "%"
        ' in a value is matched as a literal character. Use GetDataRowLike for wildcard matches.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                ' When several rows match, only the first one returned is kept. Without ORDER BY,
                ' which one that is is not fixed.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Using dtbDataTable As New clsDtiInventoryCheckIn
                        'load the records into the table
                        sdaAdapter.Fill(dtbDataTable)

                        'return the first row
                        If dtbDataTable.Rows.Count > 0 Then
                            'return the first row
                            Return DirectCast(dtbDataTable.Rows(0), clsDriInventoryCheckIn)
                        Else
                            ' Nothing when no row satisfies all criteria, or when the table is
                            ' empty.
                            Return Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see> containing the requested <c>iInventoryCheckIn</c> record.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection on which to run the query.</param>
    ''' <param name="aspParams">An array of SqlParameters to search records by.</param>
    ''' <returns>A populated <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see>.</returns>
    ''' <remarks>All parameter names must correspond to column names and begin with <c>@</c>.</remarks>
    Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn

        ' Only the first matching row is returned, so a broad pattern such as "%" can yield any
        ' one of many rows.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                ' String values use LIKE and everything else uses "=", the same rule as
                ' GetRecordLike.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Using dtbDataTable As New clsDtiInventoryCheckIn
                        'load the records into the table
                        sdaAdapter.Fill(dtbDataTable)

                        'return the first row
                        If dtbDataTable.Rows.Count > 0 Then
                            'return the first row
                            Return DirectCast(dtbDataTable.Rows(0), clsDriInventoryCheckIn)
                        Else
                            ' Nothing when no row matches the patterns and values given.
                            Return Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see> containing the requested <c>iInventoryCheckIn</c> record.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection on which to run the query.</param>
    ''' <returns>A populated <see cref="clsDbiInventoryCheckIn.clsDriInventoryCheckIn">DataRow</see>.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal lngInventoryCheckInID As Long) As clsDriInventoryCheckIn

        ' The Long is passed through AddWithValue, so the parameter is typed bigint from the
        ' value.
        Try
            'This is the SELECT statement
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Using dtbDataTable As New clsDtiInventoryCheckIn
                        'load the records into the table
                        sdaAdapter.Fill(dtbDataTable)

                        'return the first row
                        If dtbDataTable.Rows.Count > 0 Then
                            'return the first row
                            Return DirectCast(dtbDataTable.Rows(0), clsDriInventoryCheckIn)
                        Else
                            ' Nothing when no record has this ID.
                            Return Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

#End Region

#Region " DataTable "

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> Containing all records from <c>iInventoryCheckIn</c>.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to execute the query on.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing the requested records.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDtiInventoryCheckIn

        ' All rows come back unsorted. An empty table, never Nothing, means there are no records.
        Try
            'This is the SELECT statement
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'create a SqlDataAdapter to run the adapter
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> Containing all records from <c>iInventoryCheckIn</c>
    '''   ordered by the supplied SQL <c>ORDER BY</c> clause.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to execute the query on.</param>
    ''' <param name="strOrderBy">An SQL <c>ORDER BY</c> clause to sort the result of the query by.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing the requested records.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDtiInventoryCheckIn

        ' CheckOrderBy runs before the command is built, so an invalid or empty sort clause throws
        ' without reaching the database, and the catch below wraps it.
        Try
            'This is the SELECT statement
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] ORDER BY " & CheckOrderBy(strOrderBy)

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'create a SqlDataAdapter to run the adapter
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort exception thrown by Response.Redirect, et al
            Throw
        Catch excError As Exception
            'some sort of actual error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see>
    '''   containing matching records from <c>iInventoryCheckIn</c>.
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection"/> to run the query on.</param>
    ''' <param name="aspParams">An array of <see cref="SqlParameter"/>s to search records by.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing the matching records.</returns>
    ''' <remarks>All parameter names must correspond to column names and begin with <c>@</c>.</remarks>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn

        ' This is the exact-match counterpart of GetDataTableLike. Strings are compared with "=",
        ' so wildcard characters in values are matched literally.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create and fill the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    ' The parameters now belong to this command's collection. A SqlParameter can
                    ' belong to only one collection at a time, so callers should pass new
                    ' parameter objects to each call.
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort thrown by Response.Redirect, etc
            Throw
        Catch excError As Exception
            'some sort of real error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see>
    '''   containing matching records from <c>iInventoryCheckIn</c>,
    '''   ordered by the supplied SQL <c>ORDER BY</c> clause.
    ''' </summary>
    ''' <param name="scConnection">The <see cref="SqlConnection"/> to run the query on.</param>
    ''' <param name="strOrderBy">An SQL <c>ORDER BY</c> clause to sort the result of the query by.</param>
    ''' <param name="aspParams">An array of <see cref="SqlParameter"/>s to search records by.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing the matching records.</returns>
    ''' <remarks>All parameter names must correspond to column names and begin with <c>@</c>.</remarks>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn

        ' Criteria are checked and the WHERE clause is built before the sort clause is checked. A
        ' bad parameter name is therefore reported ahead of a bad ORDER BY, and an empty sort
        ' clause throws even when criteria are given.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                ' ORDER BY is appended only after this, since T-SQL requires WHERE to come first.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'add the ORDER BY to the SELECT clause
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create and fill the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort thrown by Response.Redirect, etc
            Throw
        Catch excError As Exception
            'some sort of real error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing all matching records from <c>iInventoryCheckIn</c>.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to run the query on.</param>
    ''' <param name="aspParams">An array of SqlParameters to search by.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing matching records.</returns>
    Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn

        ' An empty table, not Nothing, is returned when nothing matches. Patterns combine with
        ' AND, as in GetRecordLike.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create and fill the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    ' Fill adds rows to the new table only, so each call returns a fresh table
                    ' unrelated to earlier results.
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort thrown by Response.Redirect, etc
            Throw
        Catch excError As Exception
            'some sort of real error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing all matching records from <c>iInventoryCheckIn</c>.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to run the query on.</param>
    ''' <param name="aspParams">An array of SqlParameters to search by.</param>
    ''' <param name="strOrderBy">An SQL <c>ORDER BY</c> clause used to sort the results.</param>
    ''' <returns>A <see cref="clsDbiInventoryCheckIn.clsDtiInventoryCheckIn">DataTable</see> containing matching records.</returns>
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn

        ' This filters like GetDataTableLike, then sorts. The sort clause is mandatory, so use
        ' GetDataTableLike when no order is wanted.
        Try
            'create a list to build the WHERE clause
            Dim lstWhere As New List(Of String)

            'this is the SELECT clause
            Dim strSql _
              As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            'add each parameter to the SELECT clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. Parameter: " & _
                      spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            'add the WHERE clause to the SELECT clause
            If lstWhere.Count > 0 Then
                ' ORDER BY must follow this WHERE clause in the statement, so it is added next.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Add the ORDER BY clause
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            'create a SqlCommand object around the statement
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'add the parameters to the command
                scmCommand.Parameters.AddRange(aspParams)

                'create a SqlDataAdapter to run the command
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'create and fill the data table
                    Dim dtbDataTable As New clsDtiInventoryCheckIn
                    sdaAdapter.Fill(dtbDataTable)

                    'return the table
                    Return dtbDataTable
                End Using
            End Using

        Catch thrAbort As System.Threading.ThreadAbortException
            'abort thrown by Response.Redirect, etc
            Throw
        Catch excError As Exception
            'some sort of real error
            Throw New ApplicationException( _
              "clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & _
              excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Checks that an SQL <c>ORDER BY</c> clause names only columns of <c>iInventoryCheckIn</c>,
    '''   each optionally followed by <c>ASC</c> or <c>DESC</c>.
    ''' </summary>
    ''' <param name="strOrderBy">The <c>ORDER BY</c> clause to check.</param>
    ''' <returns>The unchanged clause.</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' This list must mirror the SELECT column list of this class. A column added to the
        ' queries cannot be sorted on until it is added here too.
        Dim astrColumns() As String = {"InventoryCheckInID", "InventoryItemTrackingID", "InventoryCheckInDate", "InventoryCheckInNote", "InventoryCheckInQuantity", "InventoryCheckInUsername", "JobID", "InventoryCheckInFrom"}

        ' A null clause is read as empty, and an empty clause or a stray comma yields a term with
        ' no words, which is rejected. Every sort method therefore needs at least one column:
        ' "JobID," fails on its second, empty term.
        For Each strTerm As String In If(strOrderBy, "").Split(","c)
            ' Each term may hold a column and at most one direction word, split on spaces or tabs.
            ' "InventoryCheckInDate DESC, [JobID]" passes, while "JobID DESC NULLS" has three
            ' words and fails.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Brackets are stripped only for the name test. The clause is returned as given, so
            ' "[JobID]" reaches the statement still bracketed.
            Dim strColumn As String = If(astrParts.Length > 0, astrParts(0).TrimStart("["c).TrimEnd("]"c), "")
            ' Column names and ASC or DESC are compared ignoring case, so "jobid asc" is accepted.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 OrElse _
              Not Array.Exists(astrColumns, Function(strName) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) OrElse _
              (astrParts.Length = 2 AndAlso _
                Not String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
                Not String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                ' The whole clause is reported, not the failing term. This is raised inside each
                ' caller's Try, so callers receive it wrapped as the InnerException of another
                ' ApplicationException.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next

        ' The text is appended verbatim after ORDER BY, so every form accepted above must also be
        ' valid T-SQL there.
        Return strOrderBy
    End Function

#End Region

#End Region

End Class
