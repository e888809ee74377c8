' Reads rows of the iMYOBLogging table into the class's typed row, table and data set containers.
' Every method builds the same nine-column SELECT and optionally adds a WHERE clause and an ORDER
' BY clause. Filters come from a single ID or from caller-supplied SqlParameter objects; sort text
' is checked by CheckOrderBy first. Each call then opens its own connection from
' gConnectionString, fills the container through a SqlDataAdapter and disposes everything. Any
' failure other than a thread abort comes back as an ApplicationException that carries the
' original as its inner exception.
#Region " Imports "

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

Partial Friend NotInheritable Class clsDbiMYOBLogging

#Region " Methods "

#Region " CheckOrderBy "

    ''' <summary>
    ''' Sort expressions are pasted into the SQL text rather than sent as parameters, so this is the
    ''' only check they get before reaching the server.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' The pattern allows only word characters, whitespace, square brackets, commas and dots.
        ' For example, "[MYOBLoggingDate] DESC, [MYOBLoggingCode]" passes, while
        ' "MYOBLoggingDate'" fails because a quote is outside the class. An empty string matches
        ' because of the star quantifier. Nothing is not tested at all.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If

        ' Returns the input unchanged, including Nothing, so the result can be concatenated
        ' straight after "ORDER BY ".
        Return strOrderBy

    End Function

#End Region

#Region " GetDataRow "

    ''' <summary>
    ''' Looks up one log entry by its ID and returns it as a typed row, or Nothing when no row
    ''' matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidiMYOBLoggingID As Guid) As clsDriMYOBLogging

        ' Starts as Nothing so that an empty result falls through to the final Return without an
        ' extra branch.
        Dim driMYOBLogging As clsDriMYOBLogging = Nothing

        Dim strSQL As String

        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging] " & _
                        "WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    ' AddWithValue infers the parameter type from the Guid, so the ID is compared
                    ' as a uniqueidentifier instead of being formatted into the SQL text.
                    sqlCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        ' The typed table exists only to receive the fill; the row is read out of
                        ' it before this block disposes it.
                        Using dtiMYOBLogging As New clsDtiMYOBLogging

                            sqlDataAdapter.Fill(dtiMYOBLogging)

                            ' When several rows share the ID, only the first one returned by the
                            ' server is kept, and with no ORDER BY that order is not defined.
                            If dtiMYOBLogging.Rows.Count > 0 Then

                                driMYOBLogging = dtiMYOBLogging.Rows(0)

                            End If

                        End Using

                    End Using

                End Using

                ' End Using would close the connection anyway; because Dispose also runs on
                ' failure, the connection is released even when Fill throws before this line.
                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so callers see the abort itself rather than an
            ' ApplicationException wrapper.
            Throw
        Catch ex As Exception
            ' Every other failure, such as a connection error, bad SQL or a conversion error, is
            ' wrapped with the method name and table name, and the original stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        ' Reached only on success, and then holds either the matched row or Nothing.
        Return driMYOBLogging

    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Returns every row of the table in a new typed table, with no filter and no defined order.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim strSQL As String

        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        ' The table is created only after the connection and command exist, so a
                        ' failure earlier never leaves a half-built table to return.
                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        ' On success this is always a table, possibly with zero rows, never Nothing.
        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Returns every row, sorted by the caller's expression, for example "[MYOBLoggingDate] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim strSQL As String

        ' CheckOrderBy runs here, before the Try, so a rejected sort expression reaches the caller
        ' as CheckOrderBy's own ApplicationException without the "Error retrieving data" wrapper,
        ' and no connection is opened.
        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging] ORDER BY " & CheckOrderBy(strOrderBy)

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Filters by equality on one column per parameter. Each parameter name, without its '@', must
    ''' be a real column of iMYOBLogging, or the server rejects the query.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Try

            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

            ' Passing no parameters is allowed; the loop then adds nothing and the query returns
            ' the whole table.
            For Each spParameter In aspParams
                ' The name is used both as the SQL placeholder and as the source of the column
                ' name, so it must carry the '@'. This throw is inside the Try, so it reaches the
                ' caller wrapped in the method's ApplicationException.
                If Not spParameter.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Builds one condition from the name alone. For example, @MYOBLoggingType becomes
                ' "[MYOBLoggingType] = @MYOBLoggingType". Trim removes '@' from both ends of the
                ' name, not only the start.
                lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            ' Conditions are joined with AND. Two parameters @MYOBLoggingUser and @MYOBLoggingType
            ' give " WHERE [MYOBLoggingUser] = @MYOBLoggingUser AND [MYOBLoggingType] =
            ' @MYOBLoggingType". A value of DBNull compared with = matches no row under standard
            ' SQL NULL rules.
            If lstWhere.Count > 0 Then
                strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    ' The caller's own SqlParameter objects are attached, so their values, types
                    ' and sizes are what the server receives. The names in the WHERE text line up
                    ' with them because both come from the same array.
                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Equality filter as in the parameter overload of GetDataTable, followed by a sort. Here the
    ''' ORDER BY is appended after the WHERE clause, and the SQL syntax requires that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Try

            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            If lstWhere.Count > 0 Then
                strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Unlike the overload that takes only a sort, this check runs inside the Try, so a
            ' rejected expression comes back wrapped in the "Error retrieving data"
            ' ApplicationException.
            strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

#End Region

#Region " GetDataTableLike "

    ''' <summary>
    ''' Same filter building as the parameter overload of GetDataTable, except that parameters
    ''' holding strings are matched with LIKE, so the caller controls wildcards inside the value.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Try

            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The choice depends on the runtime type of Value. A String gets LIKE, so "INV%"
                ' matches any value starting with INV. A string with no wildcard behaves much like
                ' equality.
                If TypeOf spParameter.Value Is String Then
                    lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    ' Non-string values such as numbers, dates, Guids and DBNull get plain
                    ' equality, exactly as in GetDataTable.
                    lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            If lstWhere.Count > 0 Then
                strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' LIKE filtering as in GetDataTableLike, followed by a sort validated by CheckOrderBy inside
    ''' the Try.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Try

            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter

            If lstWhere.Count > 0 Then
                strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Appended only after the WHERE clause has been built. An empty expression that passes
            ' CheckOrderBy still leaves "ORDER BY " with no column, which the server rejects.
            strSQL += " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

#End Region

#Region " GetDataTable ( guidiMYOBLoggingID ) "

    ''' <summary>
    ''' Same ID lookup as GetDataRow, but returns the whole typed table. A missing ID therefore
    ''' gives an empty table instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidiMYOBLoggingID As Guid) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim strSQL As String

        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging] " & _
                        "WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        ' The table is a fresh instance for each call, so callers own it and must
                        ' dispose it themselves.
                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' ID lookup with a sort. The sort only matters when more than one row carries the same ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal guidiMYOBLoggingID As Guid) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDbiMYOBLogging.clsDtiMYOBLogging

        Dim strSQL As String

        ' The sort text is checked while the SQL string is built, before the Try, so a rejected
        ' expression is not wrapped and no connection is opened.
        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging] " & _
                        "WHERE [iMYOBLoggingID] = @iMYOBLoggingID " & _
                        "ORDER BY " & CheckOrderBy(strOrderBy)

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dtiMYOBLogging = New clsDtiMYOBLogging

                        sqlDataAdapter.Fill(dtiMYOBLogging)

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dtiMYOBLogging

    End Function

#End Region

#Region " GetDataSet "

    ''' <summary>
    ''' Like the unfiltered GetDataTable, but the rows go into a new typed data set instead of a
    ''' stand-alone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging

        Dim strSQL As String

        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dsiMYOBLogging = New clsDsiMYOBLogging()

                        ' Fill targets the data set's table named "iMYOBLogging". If the typed set
                        ' holds a table with that name, its typed columns receive the rows;
                        ' otherwise the adapter adds a new table under that name.
                        sqlDataAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dsiMYOBLogging

    End Function

    ''' <summary>
    ''' Unfiltered data set, sorted. The sort check runs before the Try, as in the single-argument
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging

        Dim strSQL As String

        strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging] ORDER BY " & CheckOrderBy(strOrderBy)

        Try

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dsiMYOBLogging = New clsDsiMYOBLogging()

                        sqlDataAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        Return dsiMYOBLogging

    End Function

    ''' <summary>
    ''' Equality-filtered data set built with the same name-to-column rule as the parameter overload
    ''' of GetDataTable, including the required leading '@' and the all-rows result when no
    ''' parameters are given.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging

        Try

            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String
            strSQL = "SELECT " & _
                        "[iMYOBLoggingID], " & _
                        "[MYOBLoggingDate], " & _
                        "[MYOBLoggingType], " & _
                        "[MYOBLoggingCode], " & _
                        "[MYOBLoggingDescription], " & _
                        "[MYOBLoggingAmount], " & _
                        "[MYOBLoggingUser], " & _
                        "[MYOBLoggingError], " & _
                        "[MYOBLoggingReceivedItemID] " & _
                        "FROM [iMYOBLogging]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' For example, @MYOBLoggingCode with value "A1" becomes "[MYOBLoggingCode] =
                ' @MYOBLoggingCode", and the value itself travels only in the parameter.
                lstWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter

            If lstWhere.Count > 0 Then
                strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlConnection(gConnectionString)

                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    sqlCommand.Parameters.AddRange(aspParams)

                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)

                        dsiMYOBLogging = New clsDsiMYOBLogging()

                        ' The same table name as in the other data set methods is used, so callers
                        ' find the rows under "iMYOBLogging" whichever overload filled them.
                        sqlDataAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                    End Using

                End Using

                sqlConnection.Close()

            End Using

        Catch thTE As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: " & _
                "Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

        ' On success this is always a new data set, possibly with an empty iMYOBLogging table.
        Return dsiMYOBLogging

    End Function

#End Region

#End Region

End Class
