Partial Friend Class clsDbxAddresses


    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    Friend Shared Function _
      GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                   ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDbxAddresses.clsDtxAddresses
        Try
            ' Called with no filter parameters, aspParams is an empty array, the list stays empty
            ' and every row is returned. Passing Nothing explicitly fails in the loop and is
            ' reported through the Catch below.
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                ' The check runs before any SQL is sent, so one misnamed parameter fails the whole
                ' call.
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                ' The column name is the parameter name with the '@' trimmed off, so "@SuburbID"
                ' becomes "[SuburbID] = @SuburbID". Each parameter must therefore be named after a
                ' column of xAddresses, or the server rejects the statement when Fill runs.
                alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            ' Conditions are joined with AND, so a row must satisfy every parameter. With two
            ' parameters the text ends "WHERE [SuburbID] = @SuburbID AND [StateID] = @StateID".
            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' When stTransaction is given it must belong to scConnection. If that connection has a
            ' pending transaction, the command is refused unless this is it.
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The placeholder names in the SQL text are the parameter names themselves, which
                ' is what binds each value to its condition. ADO.NET lets a SqlParameter belong to
                ' only one collection at a time.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    ' Fill matches result columns to the typed table's columns by name, so the
                    ' SELECT list and clsDtxAddresses must stay in step. It opens a closed
                    ' connection and closes it again afterwards, but leaves an already open
                    ' connection open.
                    daSelect.Fill(dtx)

                    ' Returning inside the Using blocks still disposes the adapter and the
                    ' command. The filled table is handed to the caller and is not disposed.
                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' The abort is rethrown as it is, so the general handler below never turns it into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Every failure reaches the caller as an ApplicationException, including the '@' and
            ' sort order checks thrown inside this Try. Its message starts with the method prefix,
            ' and InnerException holds the original error.
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    Friend Shared Function _
      GetDataTableSort(ByVal strOrderBy As String, _
                       ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                       ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                       ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDbxAddresses.clsDtxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' The sort is checked only after the filter loop, so a misnamed parameter is reported
            ' before a bad sort order. The check limits the characters, not the column names. An
            ' unknown column still passes here and fails at the server.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            ' ORDER BY cannot take a SqlParameter, so strOrderBy goes into the text exactly as
            ' written once it has passed IsValidOrderBy.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    daSelect.Fill(dtx)

                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected sort order arrives here too, so its message reads "...: Invalid sort
            ' order: " followed by the value.
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    ''' <remarks>Comparison operator is LIKE for parameters with String values, = for all others.</remarks>
    Friend Shared Function _
      GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                       ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                       ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDbxAddresses.clsDtxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            ' When no value is a String, this builds the same SQL as GetDataTable. Only String
            ' values change the operator.
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                ' Only a value whose runtime type is String gets LIKE, so % and _ inside it act as
                ' wildcards. For example, "12 %" matches every AddressLine1 that starts with "12
                ' ". Numbers, dates and DBNull.Value take the = branch instead.
                If TypeOf sqlParam.Value Is String Then
                    ' A String value without % or _ still works as a plain match through LIKE.
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' A DBNull.Value compared with = matches no row under SQL Server's default
                    ' ANSI_NULLS setting, so a NULL filter returns an empty table here.
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    daSelect.Fill(dtx)

                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    ''' <remarks>Comparison operator is LIKE for parameters with String values, = for all others.</remarks>
    Friend Shared Function _
      GetDataTableLikeSort(ByVal strOrderBy As String, _
                           ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                           ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDbxAddresses.clsDtxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                ' Same operator rule as GetDataTableLike: String values use LIKE and everything
                ' else uses =.
                If TypeOf sqlParam.Value Is String Then
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' As in GetDataTableSort, parameter names are checked before the sort order.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    daSelect.Fill(dtx)

                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="lngAddressID">Value of "AddressID" in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    Friend Shared Function _
      GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                   ByVal lngAddressID As Long) _
      As clsDbxAddresses.clsDtxAddresses
        ' This overload takes no caller-named parameters, so no '@' check is needed.
        Try
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue with a Long sends the value as bigint. When no row matches, the
                ' returned table is empty and no exception is raised.
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    daSelect.Fill(dtx)

                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="lngAddressID">Value of "AddressID" in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDtxAddresses.</returns>
    Friend Shared Function _
      GetDataTableSort(ByVal strOrderBy As String, _
                       ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                       ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                       ByVal lngAddressID As Long) _
      As clsDbxAddresses.clsDtxAddresses
        Try
            ' Here the sort is checked first, before any SQL text exists.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            ' The ORDER BY only changes the result when more than one row shares the given
            ' AddressID.
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtx As New clsDbxAddresses.clsDtxAddresses

                    daSelect.Fill(dtx)

                    Return dtx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    Friend Shared Function _
      GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                 ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
      As clsDsxAddresses
        Try
            ' With no WHERE clause, every row of xAddresses is loaded.
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    ' Rows go into the DataSet table named "xAddresses". If clsDsxAddresses has no
                    ' table of that name, Fill adds a new untyped one rather than filling a typed
                    ' table.
                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    Friend Shared Function _
      GetDataSetSort(ByVal strOrderBy As String, _
                     ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
      As clsDsxAddresses
        Try
            ' Nothing or any disallowed character stops the call here, before a command is
            ' created.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            ' Without a WHERE clause, the sort applies to the whole table.
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    Friend Shared Function _
      GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDsxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                ' Same rule as GetDataTable: the name must start with '@' and match a column once
                ' trimmed.
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    ' Every DataSet overload uses the same table name, so callers find the rows in
                    ' the same table whichever overload they call.
                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    Friend Shared Function _
      GetDataSetSort(ByVal strOrderBy As String, _
                     ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                     ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDsxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' Parameter names are checked first, so a misnamed parameter is reported before a bad
            ' sort order.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    ''' <remarks>Comparison operator is LIKE for parameters with String values, = for all others.</remarks>
    Friend Shared Function _
      GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                     ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDsxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                ' Only String values get LIKE. Give a string its own % or _ for a partial match.
                If TypeOf sqlParam.Value Is String Then
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by in SQL format. Example: "Column1, Column2 DESC".</param>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="aspParams">Array of SqlParameter specifying fields and values to include in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    ''' <remarks>Comparison operator is LIKE for parameters with String values, = for all others.</remarks>
    Friend Shared Function _
      GetDataSetLikeSort(ByVal strOrderBy As String, _
                         ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                         ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                         ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
      As clsDsxAddresses
        Try
            Dim alstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'Make sure parameter names have a leading '@'...
            For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then _
                  Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)

                ' Numbers and DBNull.Value keep = even in this pattern-matching overload.
                If TypeOf sqlParam.Value Is String Then
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    alstrWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(alstrWhere.ToArray, " AND ")

            ' The sort check comes after the filter loop, as in the other parameter-array sort
            ' overloads.
            If Not IsValidOrderBy(strOrderBy) Then Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)

            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from table "xAddresses".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use.</param>
    ''' <param name="stTransaction">Optional SqlTransaction to use.</param>
    ''' <param name="lngAddressID">Value of "AddressID" in WHERE clause.</param>
    ''' <returns>Retrieved rows as clsDsxAddresses.</returns>
    Friend Shared Function _
      GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                 ByVal lngAddressID As Long) _
      As clsDsxAddresses
        Try
            Dim strSQL As String = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses] WHERE [AddressID] = @AddressID"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The Long goes to the server as bigint. A missing AddressID leaves the
                ' "xAddresses" table empty without raising an error.
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                Using daSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dsx As New clsDsxAddresses

                    daSelect.Fill(dsx, "xAddresses")

                    Return dsx
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Checks that a sort order holds only column names, brackets, commas, dots and spaces.
    ''' </summary>
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean
        ' The pattern admits letters, digits, underscores, whitespace, square brackets, commas and
        ' dots, so "[SuburbID], AddressLine1 DESC" passes while quotes, semicolons, dashes and
        ' parentheses fail. Nothing returns False. An empty string matches because the character
        ' class may repeat zero times.
        Return strOrderBy IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$")
    End Function


End Class
