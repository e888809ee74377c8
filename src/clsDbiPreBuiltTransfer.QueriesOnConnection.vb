Partial Friend NotInheritable Class clsDbiPreBuiltTransfer
#Region "Table and File Layout Structures"


#End Region

#Region "Helpers"

    ''' <summary>
    ''' Verifies that an ORDER BY clause consists only of column names with an optional sort direction.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <returns>The ORDER BY clause provided</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' An identifier is either a bracketed name with no brackets inside it or a run of word
        ' characters, optionally joined by dots. "[Item ID]", "ItemID" and
        ' "dbo.[iPreBuiltTransfer].ItemID" all qualify.
        Const strIdentifier As String = "(\[[^\[\]]+\]|\w+)(\.(\[[^\[\]]+\]|\w+))*"
        ' A column entry is one identifier, optionally followed by whitespace and ASC or DESC.
        Const strColumn As String = strIdentifier & "(\s+(ASC|DESC))?"

        ' The anchors make the whole string match, so one stray token anywhere rejects the clause.
        ' IgnoreCase lets "asc" and "desc" through. "[ItemID] DESC, PreBuiltQuantity" passes. An
        ' empty string fails because at least one column is required. "ItemID DESC;" fails because
        ' a semicolon is no part of the pattern.
        If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
                "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' Nothing also ends up here, with an empty value after the colon. Callers wrap this in
            ' their own ApplicationException, so it surfaces as the inner exception.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' The clause is returned unchanged, so the caller's spacing and case go into the SQL as
        ' written.
        Return strOrderBy
    End Function

#End Region

#Region "GetDataTable()"

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer".
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) _
        As clsDtiPreBuiltTransfer
        ' Fill opens the connection when it is closed and closes it again afterwards. A connection
        ' that is already open is left open, so the caller keeps control of its state.
        Try
            Dim strSQL As String

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTable = New clsDtiPreBuiltTransfer()
                    ' The result is assigned before Fill runs. If Fill throws, the Catch below
                    ' replaces the return with an exception, so no partly filled table reaches the
                    ' caller.
                    daAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unwrapped so callers still see an abort rather
            ' than an ApplicationException. This Catch must stay ahead of the general one.
            Throw
        Catch ex As Exception
            ' Every other failure, including a rejected ORDER BY or parameter name, comes back as
            ' an ApplicationException whose inner exception keeps the original error.
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer" and sorted by the 
    ''' order specified.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDtiPreBuiltTransfer
        Try
            Dim strSQL As String

            ' CheckOrderBy runs while the string is built, so an invalid clause throws before any
            ' command is created and nothing is sent to the server.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] " _
                & "ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTableSort = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer" matching the search 
    ''' criteria provided.
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiPreBuiltTransfer
        Try
            Dim strSQL As String
            ' lstWhere holds one condition per parameter, in the order the parameters were passed.
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            ' Each parameter name doubles as the column name, so "@ItemID" yields "[ItemID] =
            ' @ItemID". Names must therefore start with "@" and equal a column of the table.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name check runs on each parameter in turn, so one bad name rejects the whole
                ' call before any command exists.
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' Trim strips every "@" at either end, not only the first, so "@@ItemID" also
                ' yields "[ItemID]".
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Conditions are joined with AND, so a row must satisfy every parameter. With no
            ' parameters there is no WHERE and all rows come back.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects go to the command, so their names agree with the
                ' placeholders built above by construction.
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTable = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer" matching the search 
    ''' criteria provided applying the sort order requested.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiPreBuiltTransfer
        ' Same filter rules as the unsorted overload: every parameter becomes an "=" condition
        ' joined with AND, then the checked ORDER BY follows.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ORDER BY is appended after WHERE because SQL Server requires that clause order. It
            ' is added even when no parameters were passed.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTableSort = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer" where the SQL field 
    ''' contents matches the SQL parameters provided (field LIKE paramvalue).
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiPreBuiltTransfer
        ' Same as the exact-match overload except that String values are compared with LIKE.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' Only String values use LIKE, so the caller puts any wildcards such as "%" or "_"
                ' into the value itself. A value of "A%" finds every row whose column starts with
                ' "A". Numbers, dates and every other type are compared with "=".
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A Nothing or DBNull value is not a String and lands here. Under SQL Server's
                    ' default ANSI_NULLS setting, "= NULL" matches no rows.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTableLike = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTableLike)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with all records found in table "iPreBuiltTransfer" where the SQL field 
    ''' contents matches the SQL parameters provided (field LIKE paramvalue) applying the sort order requested.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiPreBuiltTransfer
        ' Combines the LIKE filtering of GetDataTableLike with the checked ORDER BY of
        ' GetDataTableSort.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' The choice between LIKE and "=" depends on the runtime type of each value, not
                ' on the column type.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' The WHERE part is complete before ORDER BY is appended, as SQL requires.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTableLikeSort = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with the record specified by the primary key provided.
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="lngPreBuiltTransferID">[PreBuiltTransferID] (primary key)</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngPreBuiltTransferID As Long) _
            As clsDtiPreBuiltTransfer
        Try
            Dim strSQL As String

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] " _
                & "WHERE [PreBuiltTransferID] = @PreBuiltTransferID"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, giving a bigint
                ' parameter.
                cmSelect.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Filtering on [PreBuiltTransferID] as the primary key yields zero or one row.
                    ' An unknown key returns an empty table, not an exception.
                    GetDataTable = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed datatable filled with the record specified by the primary key provided applying the 
    ''' sort order sepecified.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="lngPreBuiltTransferID">[PreBuiltTransferID] (primary key)</param>
    ''' <returns>A clsDtiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngPreBuiltTransferID As Long) _
            As clsDtiPreBuiltTransfer
        Try
            Dim strSQL As String

            ' With at most one row the ORDER BY changes nothing visible, but the clause is still
            ' checked and an invalid one still throws.
            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] " _
                & "WHERE [PreBuiltTransferID] = @PreBuiltTransferID ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataTableSort = New clsDtiPreBuiltTransfer()
                    daAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataSet()"

    ''' <summary>
    ''' Returns a typed dataset filled with all records found in table "iPreBuiltTransfer".
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <returns>A clsDsiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiPreBuiltTransfer
        ' Same query as GetDataTable, but the rows land in the typed dataset's "iPreBuiltTransfer"
        ' table.
        Try
            Dim strSQL As String

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataSet = New clsDsiPreBuiltTransfer()
                    ' The table name maps the result into the dataset's "iPreBuiltTransfer" table.
                    ' Without it, Fill would load a new table under the default name "Table" and
                    ' the typed table would stay empty.
                    daAdapter.Fill(GetDataSet, "iPreBuiltTransfer")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed dataset filled with all records found in table "iPreBuiltTransfer" and sorted by the
    ''' order specified.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <returns>A clsDsiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiPreBuiltTransfer
        ' The sort clause is checked before the command exists, as in GetDataTableSort.
        Try
            Dim strSQL As String

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] " _
                & "ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataSetSort = New clsDsiPreBuiltTransfer()
                    daAdapter.Fill(GetDataSetSort, "iPreBuiltTransfer")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed dataset filled with all records found in table "iPreBuiltTransfer" matching the search 
    ''' criteria provided.
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDsiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiPreBuiltTransfer
        ' Every parameter becomes an "=" condition on the column of the same name, joined with
        ' AND; none gives all rows.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataSet = New clsDsiPreBuiltTransfer()
                    daAdapter.Fill(GetDataSet, "iPreBuiltTransfer")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed dataset filled with all records found in table "iPreBuiltTransfer" matching the search
    ''' criteria provided applying the sort order requested.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause (e.g. "[Field1] ASC, [Field2] DESC")</param>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDsiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiPreBuiltTransfer
        ' Exact-match filter plus checked ORDER BY, loaded into the typed dataset.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' An invalid sort clause throws here, after the parameter names have already been
            ' checked.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataSetSort = New clsDsiPreBuiltTransfer()
                    daAdapter.Fill(GetDataSetSort, "iPreBuiltTransfer")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a typed dataset filled with all records found in table "iPreBuiltTransfer" where the SQL field 
    ''' contents matches the SQL parameters provided (field LIKE paramvalue).
    ''' </summary>
    ''' <param name="scConnection">A SqlConnection object</param>
    ''' <param name="aspParams">One or more SQL parameters used to filter the results</param>
    ''' <returns>A clsDsiPreBuiltTransfer object (Success)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiPreBuiltTransfer
        ' String values use LIKE and other values use "=", as in GetDataTableLike.
        Try
            Dim strSQL As String
            Dim lstWhere As New List(Of String)

            strSQL = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' Wildcards in a String value reach SQL Server unchanged, so a literal "%" or "_"
                ' in the data acts as a pattern character.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    GetDataSetLike = New clsDsiPreBuiltTransfer()
                    ' The table name argument keeps the rows in the typed "iPreBuiltTransfer"
                    ' table rather than a new "Table".
                    daAdapter.Fill(GetDataSetLike, "iPreBuiltTransfer")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " _
                & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
