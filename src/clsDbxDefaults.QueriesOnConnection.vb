Partial NotInheritable Class clsDbxDefaults

#Region " GetDataTableSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDtxDefaults"/> DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDtxDefaults"/> DataTable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDtxDefaults
        ' Exact-match filter plus sort. Each parameter becomes "[Column] = @Column", the terms are
        ' joined with AND, and the ORDER BY from GetOrderByClause is appended. With no parameters,
        ' every row is returned sorted.
        Dim dtxDefaults As clsDtxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                ' This check runs inside the Try. The ApplicationException is caught by the
                ' general handler below and rethrown wrapped, with this message kept in the inner
                ' exception.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                ' The column name is the parameter name with its '@' characters trimmed from both
                ' ends, so parameters must be named after columns. For example, "@DefaultKey"
                ' gives "[DefaultKey] = @DefaultKey".
                asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParam.ParameterName)
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' Example with "@DefaultKey" and "@DefaultID": " WHERE [DefaultKey] = @DefaultKey
                ' AND [DefaultID] = @DefaultID". A row must match every filter.
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' Append the ORDER BY statement to the Select statement.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            ' The caller's SqlParameter objects are attached to this command. A parameter can
            ' belong to only one collection at a time, so pass new parameter objects on each call.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                ' Fill opens the connection if it is closed and closes it again afterwards. A
                ' connection passed in already open is left open.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataTable.
                    dtxDefaults = New clsDtxDefaults

                    ' Fill the DataTable.
                    sdaAdapter.Fill(dtxDefaults)

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not reported as a data-retrieval error
            ' by the handler below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the table name, with the original kept as
            ' InnerException. This includes the '@' check above and an invalid sort expression.
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        ' Reached only after Fill has assigned the table, because every failure path above throws.
        Return dtxDefaults

    End Function
#End Region

#Region " GetDataTableLike() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDtxDefaults"/> table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDtxDefaults"/> table.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDtxDefaults
        ' Pattern filter. String values compare with LIKE, so the caller puts any wildcards in the
        ' value; all other values compare with "=". There is no ORDER BY, so row order is not
        ' guaranteed.
        Dim dtxDefaults As clsDtxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                ' The choice depends on the runtime type of Value. "Inv%" gives "[DefaultKey] LIKE
                ' @DefaultKey", while 5 gives "[DefaultID] = @DefaultID". A number passed as a
                ' String still gets LIKE.
                If TypeOf spParam.Value Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    ' DBNull.Value is not a String, so it lands here. "= NULL" matches no rows
                    ' while ANSI_NULLS is on.
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] = " & spParam.ParameterName)
                End If
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' An empty parameter list leaves out the WHERE clause and returns the whole table.
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataTable.
                    dtxDefaults = New clsDtxDefaults

                    ' Fill the DataTable.
                    sdaAdapter.Fill(dtxDefaults)

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dtxDefaults

    End Function
#End Region

#Region " GetDataTableLikeSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDtxDefaults"/> table.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDtxDefaults"/> table.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDtxDefaults
        ' Same filter rules as GetDataTableLike: LIKE for String values and "=" for the rest. The
        ' ORDER BY is appended after the WHERE clause.
        Dim dtxDefaults As clsDtxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                ' Set the Value's type deliberately, because that type, not the column's, decides
                ' between LIKE and "=".
                If TypeOf spParam.Value Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] = " & spParam.ParameterName)
                End If
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' WHERE must precede ORDER BY in the statement, so this append comes before the
                ' sort is added.
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' Append the ORDER BY statement to the Select statement.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            ' An invalid sort expression has already thrown by this point, so no command is
            ' created for it.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataTable.
                    dtxDefaults = New clsDtxDefaults

                    ' Fill the DataTable.
                    sdaAdapter.Fill(dtxDefaults)

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dtxDefaults

    End Function
#End Region

#Region " GetDataTable() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDtxDefaults"/> table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="lngDefaultID">
    ''' A Long containing the primary key value of the record to be retrieved.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDtxDefaults"/> table.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal lngDefaultID As Long) As clsDtxDefaults
        ' Lookup by DefaultID. An ID with no matching row yields an empty table, not an error.
        Dim dtxDefaults As clsDtxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

#End Region

            ' AddWithValue takes the SQL type from the Long value, so @DefaultID is sent as
            ' bigint.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataTable.
                    dtxDefaults = New clsDtxDefaults

                    ' Fill the DataTable.
                    sdaAdapter.Fill(dtxDefaults)

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dtxDefaults

    End Function
#End Region

#Region " GetDataTableSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDtxDefaults"/> table.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="lngDefaultID">
    ''' A Long containing the primary key value of the record to be retrieved.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDtxDefaults"/> table.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal lngDefaultID As Long) As clsDtxDefaults
        ' The sort expression is still validated here, so a bad expression fails the whole lookup
        ' even though the filter is a single DefaultID.
        Dim dtxDefaults As clsDtxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults] WHERE [DefaultID] = @DefaultID" & _
                                   " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            ' GetOrderByClause ran while strSql was built inside the Try, so its exceptions reach
            ' the wrapping handler below.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataTable.
                    dtxDefaults = New clsDtxDefaults

                    ' Fill the DataTable.
                    sdaAdapter.Fill(dtxDefaults)

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dtxDefaults

    End Function
#End Region

#Region " GetDataSet() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsxDefaults

        ' Returns every row in "xDefaults" with no ORDER BY, so row order is whatever SQL Server
        ' returns.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Fill puts the rows in the data set's table named "xDefaults". If the typed data
                ' set had no table of that name, Fill would add a new untyped table instead.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSetSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) As clsDsxDefaults

        ' Returns all rows with no filter, sorted by the validated expression.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            ' With no WHERE clause, ORDER BY follows the FROM clause directly.
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]" & _
                                   " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSet() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxDefaults

        ' Exact-match filters only, even for String values, so wildcard characters in a value are
        ' compared literally.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                ' "@DefaultKey" with value "Inv%" matches only a key that is literally "Inv%".
                asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParam.ParameterName)
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' All filters must match, and no ORDER BY is added, so row order is not
                ' guaranteed.
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSetSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxDefaults

        ' Exact-match filters joined with AND, followed by the validated ORDER BY. With no
        ' parameters, all rows are returned sorted.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParam.ParameterName)
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' The WHERE clause is optional, but the ORDER BY below is always appended.
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' Append the ORDER BY statement to the Select statement.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSetLike() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxDefaults

        ' LIKE for String values and "=" for everything else, as in GetDataTableLike, with the
        ' result placed in the data set's "xDefaults" table.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                ' Only the runtime type of Value decides the operator. An Integer 5 gets "=" and
                ' the string "5%" gets LIKE.
                If TypeOf spParam.Value Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] = " & spParam.ParameterName)
                End If
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSetLikeSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of <see cref="SqlClient.SqlParameter"/> objects, with Names already assigned and
    ''' Values assigned, to be used in the query.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDsxDefaults

        ' Pattern filter plus sort. String values compare with LIKE and all other values with "=",
        ' and the terms are joined with AND.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults]"

            ' Build the WHERE clause statements and add parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                "] = " & spParam.ParameterName)
                End If
            Next

            ' Append the WHERE statement to the Select statement.
            If asWhere.Count > 0 Then
                ' Example with "@DefaultKey" = "Inv%" and a sort of "DefaultID desc": " WHERE
                ' [DefaultKey] LIKE @DefaultKey ORDER BY [DefaultID] DESC".
                strSql &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' Append the ORDER BY statement to the Select statement.
            strSql &= " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSet() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="lngDefaultID">
    ''' A Long containing the primary key value of the record to be retrieved.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal lngDefaultID As Long) As clsDsxDefaults

        ' Lookup by DefaultID into the data set. An ID with no matching row leaves the table empty
        ' and raises no error.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetDataSetSort() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A valid sort expression to be used in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="lngDefaultID">
    ''' A Long containing the primary key value of the record to be retrieved.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal lngDefaultID As Long) As clsDsxDefaults

        ' The sort expression is validated even though the filter is a single DefaultID, so an
        ' invalid expression fails the call.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults] WHERE [DefaultID] = @DefaultID" & _
                                   " ORDER BY " & GetOrderByClause(strOrderBy)

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetRecord() "

    ''' <summary>
    ''' Gets a populated instance of the <see cref="clsDsxDefaults"/> DataSet.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A <see cref="SqlClient.SqlConnection"/> object to be used for database connectivity.
    ''' </param>
    ''' <param name="lngDefaultID">
    ''' A Long containing the primary key value of the record to be retrieved.
    ''' </param>
    ''' <returns>An instance of the <see cref="clsDsxDefaults"/> DataSet.</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngDefaultID As Long) As clsDsxDefaults

        ' Same query and result as GetDataSet by DefaultID; only the prefix of the error message
        ' differs.
        Dim dsxDefaults As clsDsxDefaults

        Try

#Region " Build Sql String "

            Dim strSql As String = "SELECT " & _
                                   "[DefaultID]" & _
                                   ", [DefaultKey]" & _
                                   ", [DefaultValue]" & _
                                   " FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

#End Region

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' Add the parameters to the SqlCommand.
                scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Create an instance of the DataSet.
                    dsxDefaults = New clsDsxDefaults

                    ' Fill the DataSet.
                    sdaAdapter.Fill(dsxDefaults, "xDefaults")

                End Using

            End Using

        Catch taeException As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetRecord: Error retrieving data from table ""xDefaults"": " & _
                                           ex.Message, ex)
        End Try

        Return dsxDefaults

    End Function
#End Region

#Region " GetOrderByClause() "

    ''' <summary>
    ''' Builds the ORDER BY clause from a sort expression made of column names of the
    ''' "xDefaults" table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">A sort expression.</param>
    ''' <returns>The ORDER BY clause text.</returns>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' Only these three names can reach the SQL text. Every emitted clause is built from this
        ' array and the words ASC or DESC, so no part of the caller's sort string is copied into
        ' the query.
        Dim asColumns() As String = {"DefaultID", "DefaultKey", "DefaultValue"}
        Dim asTerms As New List(Of String)

        ' Each comma-separated term becomes one clause. A Nothing expression throws here on Split.
        ' An empty string or a trailing comma leaves an empty term, which fails the length check
        ' below.
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim asParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                    StringSplitOptions.RemoveEmptyEntries)
            ' A term is a column name and at most one direction word. "DefaultKey DESC NULLS" has
            ' three parts and is rejected.
            If asParts.Length < 1 OrElse asParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strName As String = asParts(0)
            ' At most one table prefix is removed, with the bracketed form tried first. For
            ' example, "[xDefaults].[DefaultKey]" becomes "[DefaultKey]".
            For Each strPrefix As String In New String() {"[xDefaults].", "xDefaults."}
                If strName.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then
                    strName = strName.Substring(strPrefix.Length)
                    Exit For
                End If
            Next
            ' The length test keeps "[]" from becoming an empty name. It stays "[]" and fails the
            ' column lookup.
            If strName.Length > 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                strName = strName.Substring(1, strName.Length - 2)
            End If

            Dim strColumn As String = Nothing
            For Each strCandidate As String In asColumns
                ' Matching ignores case, but the clause uses the spelling from asColumns, so
                ' "defaultkey" is emitted as "[DefaultKey]".
                If String.Equals(strCandidate, strName, StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strCandidate
                    Exit For
                End If
            Next
            ' Any other name ends here, including one with a different prefix such as
            ' "t.DefaultKey".
            If strColumn Is Nothing Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strClause As String = "[" & strColumn & "]"
            If asParts.Length = 2 Then
                ' The direction is upper-cased before the check, so "desc" and "Desc" are both
                ' accepted. A term with no direction gets none, and SQL Server sorts it ascending.
                Dim strDirection As String = asParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                strClause &= " " & strDirection
            End If
            asTerms.Add(strClause)
        Next

        ' Worked example: "xDefaults.DefaultKey desc, [DefaultID]" returns "[DefaultKey] DESC,
        ' [DefaultID]".
        Return Join(asTerms.ToArray, ", ")
    End Function
#End Region

End Class
