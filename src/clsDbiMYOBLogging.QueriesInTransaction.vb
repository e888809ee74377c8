' Runs SELECT statements against the iMYOBLogging table on a connection and transaction that the
' caller supplies, and returns the rows in a typed table (clsDtiMYOBLogging) or a typed data set
' (clsDsiMYOBLogging). Every function selects the same nine columns. Some add a WHERE clause built
' from the names of the SqlParameter objects passed in, and some add an ORDER BY clause that is
' first checked against a character whitelist. SqlDataAdapter.Fill then loads the rows. The caller
' owns the connection and transaction and must keep them valid for the call. Any failure other
' than a thread abort reaches the caller as an ApplicationException that wraps the original
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Partial Friend NotInheritable Class clsDbiMYOBLogging


#Region " Subs and Functions "

#End Region

#Region " Select Queries "


#Region " dtiMYOBLogging "
    ''' <summary>
    ''' Returns every row, unfiltered, in the order given by strOrderBy. The sort text is joined
    ''' into the SQL as-is, so it must be a valid ORDER BY list, for example "[MYOBLoggingDate]
    ''' DESC, [MYOBLoggingCode]".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            ' The pattern allows only word characters, whitespace, square brackets, commas and
            ' dots. "[MYOBLoggingDate] DESC" passes, but anything containing ";", quotes, "-" or
            ' parentheses is rejected. Nothing is replaced by "", and the "+" needs at least one
            ' character, so a missing sort is rejected. The throw is inside the Try, so callers
            ' receive it wrapped in the ApplicationException below, not as an ArgumentException.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] ORDER BY " & strOrderBy
            ' Passing stTransaction makes the command run inside the caller's transaction, so the
            ' read sees changes made earlier in that same transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    ' Fill maps the result columns to the typed table's columns by name, so the
                    ' SELECT list and the table definition must keep the same column names.
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it reaches the caller as itself rather
            ' than being caught by the general handler below.
            Throw
        Catch ex As Exception
            ' Every table-returning overload uses this same "GetDataTable" prefix. The inner
            ' exception and its stack trace are what show which overload and which step failed.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        ' dtResult is assigned only inside the Try, and every failure path throws. So reaching
        ' this line means Fill completed, even if it loaded zero rows.
        Return dtResult
    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the same name is used twice: trimmed, as the
                ' column name, and as-is, as the placeholder that the bound parameter must match.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes "@" from both ends of the name, so "@MYOBLoggingUser" yields the
                ' column [MYOBLoggingUser]. The parameter name must therefore be spelled exactly
                ' like a real column.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The conditions are joined with AND. Two parameters, @MYOBLoggingType and
            ' @MYOBLoggingUser, give "WHERE [MYOBLoggingType] = @MYOBLoggingType AND
            ' [MYOBLoggingUser] = @MYOBLoggingUser". A parameter whose value is DBNull produces "=
            ' NULL", which under SQL Server's default null comparison matches no rows.
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own parameter objects are attached, so the values and types they
                ' carry are exactly what the placeholders in the WHERE clause receive.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Builds the filter first and then appends the sort. The result is the same as the
    ''' equality-filtered GetDataTable, but in the order given by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' The check runs after the WHERE clause is built. A parameter name without "@" is
            ' therefore reported before a bad sort expression. The same whitelist applies as in
            ' the unfiltered sort overload.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            strSQL = strSQL & " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the value's runtime type, not on the parameter's declared
                ' SqlDbType. A text-typed parameter whose value is Nothing or DBNull is not a
                ' String, so it gets "=" instead of LIKE.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as Guid, Date or Decimal are matched exactly, so they
                    ' can be mixed with LIKE conditions in one call.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The mixed conditions are joined with AND. A string code plus a Guid item ID gives
            ' "[MYOBLoggingCode] LIKE @MYOBLoggingCode AND [MYOBLoggingReceivedItemID] =
            ' @MYOBLoggingReceivedItemID".
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter of GetDataTableLike with a validated ORDER BY clause.
    ''' Parameters are processed first, then the sort expression is checked and appended.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' This is the same sort whitelist as in the other sort overloads. A null or empty sort
            ' fails here, after the parameter names have already been checked.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            strSQL = strSQL & " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Looks up rows by their iMYOBLoggingID. If no row has that ID, an empty typed table is
    ''' returned rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidiMYOBLoggingID As Guid) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Guid argument, so the placeholder is
                ' sent as a uniqueidentifier with no explicit type.
                scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Sorts the rows found for one iMYOBLoggingID. The sort is validated before the SQL is built,
    ''' so an invalid expression never reaches the server.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidiMYOBLoggingID As Guid) As clsDtiMYOBLogging
        Dim dtResult As clsDtiMYOBLogging
        Try
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtResult = New clsDtiMYOBLogging
                    sdaAdapter.Fill(dtResult)
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

#End Region


#Region " dsiMYOBLogging "
    ''' <summary>
    ''' Loads the whole table into a new typed data set instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiMYOBLogging
        Dim dsResult As clsDsiMYOBLogging
        Try
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsResult = New clsDsiMYOBLogging
                    ' The name "iMYOBLogging" tells Fill which table in the data set receives the
                    ' rows. If the data set had no table by that name, Fill would add a new
                    ' untyped one instead of using the typed table.
                    sdaAdapter.Fill(dsResult, "iMYOBLogging")
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Every data-set overload shares this "GetDataSet" prefix, so only the inner exception
            ' tells them apart.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    ''' <summary>
    ''' Returns every row in the data set, ordered by a sort expression that is checked with the
    ''' same whitelist as the table overloads.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiMYOBLogging
        Dim dsResult As clsDsiMYOBLogging
        Try
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsResult = New clsDsiMYOBLogging
                    sdaAdapter.Fill(dsResult, "iMYOBLogging")
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMYOBLogging
        Dim dsResult As clsDsiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsResult = New clsDsiMYOBLogging
                    sdaAdapter.Fill(dsResult, "iMYOBLogging")
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    ''' <summary>
    ''' Equality filter followed by a validated ORDER BY, with the rows placed in the data set's
    ''' "iMYOBLogging" table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMYOBLogging
        Dim dsResult As clsDsiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' The sort is validated only after the parameter loop, so a bad parameter name is
            ' reported first.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\s\[\],\.]+$") Then Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            strSQL = strSQL & " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsResult = New clsDsiMYOBLogging
                    sdaAdapter.Fill(dsResult, "iMYOBLogging")
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    ''' <summary>
    ''' The data-set form of the LIKE filter. String values become LIKE patterns that carry the
    ''' caller's own wildcards, and all other values are compared with "=".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMYOBLogging
        Dim dsResult As clsDsiMYOBLogging
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The runtime type of Value decides the operator here too, so Nothing or DBNull on
                ' a text parameter falls back to equality.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dsResult = New clsDsiMYOBLogging
                    ' The rows go into the typed "iMYOBLogging" table of the new data set. This
                    ' only works while the table name in the data set stays the same.
                    sdaAdapter.Fill(dsResult, "iMYOBLogging")
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try
        ' dsResult is reached only after a successful Fill. An empty result gives a data set whose
        ' "iMYOBLogging" table has no rows.
        Return dsResult
    End Function

#End Region


#End Region

#Region " Update & Delete Queries "

#End Region


End Class
