' Reads rows of the xPrivileges table through a caller-supplied SqlConnection and SqlTransaction
' and returns them in either the typed table clsDtxPrivileges or the typed set clsDsxPrivileges.
' Every method selects the same four columns, may add a WHERE clause and an ORDER BY, runs the
' command through a SqlDataAdapter and returns the filled result. Filters come either from
' SqlParameter objects whose names double as column names, or from a single PrivilegeID value.
' Failures are rethrown as an ApplicationException that wraps the original, except
' ThreadAbortException, which passes through unwrapped.
Option Strict On
Option Explicit On
Option Infer Off

Partial Friend NotInheritable Class clsDbxPrivileges

#Region "Get Data Table"

    ''' <summary>
    ''' Gets all records from table "xPrivileges" and returns them in a DataTable object.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxPrivileges.clsDtxPrivileges
        ' Everything runs inside this Try, including the parameter-name check below. A bad name
        ' therefore reaches the caller as the outer wrapped ApplicationException, with the check's
        ' own message nested inside it.
        Try
            ' Holds one condition per parameter. The conditions are joined with AND, so each
            ' supplied parameter narrows the result further.
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            ' Each parameter name does two jobs: with the '@' removed it names the column, and
            ' unchanged it is the placeholder bound to the value. A parameter named
            ' "@PrivilegeLevel" therefore filters on [PrivilegeLevel], and a name that is not a
            ' column of xPrivileges makes the server reject the query.
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' Names without the leading '@' are refused before any SQL is sent, because the
                ' placeholder text written into the query must be a SQL Server variable name.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, so "@PrivilegeIsActive" yields
                    ' the clause "[PrivilegeIsActive] = @PrivilegeIsActive".
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters the list stays empty, no WHERE is added, and every row of the
            ' table is returned.
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            ' Passing stTransaction lets this read see rows written earlier in the same
            ' transaction. SqlClient refuses to run a command whose Transaction does not match the
            ' connection's pending transaction, so the two arguments must belong together.
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' The same SqlParameter objects supply the values for the placeholders written
                ' into the WHERE clause, so clauses and parameters correspond one to one.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' A new table is created on every call, so results from separate calls never
                    ' share rows.
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    ' Fill loads every returned row into the typed table. An empty result still
                    ' returns a table, just with no rows.
                    adAdapter.Fill(dtbTable)
                    ' Returning inside the Using blocks still disposes the adapter and the command
                    ' first. The table keeps its loaded rows and stays usable afterwards.
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is, so the general handler below does not wrap
            ' it in an ApplicationException.
            Throw
        Catch exError As System.Exception
            ' The new message puts a prefix in front of the inner message. For example, a failed
            ' connection yields "clsDbxPrivileges.GetDataTable: Error retrieving data from table
            ' "xPrivileges": " followed by the SqlException text, and the original exception is
            ' kept as InnerException.
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets all records from table "xPrivileges" and returns them in a DataTable object. Output is sorted according to provided SQL String.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxPrivileges.clsDtxPrivileges
        ' Builds the same equality filter as the parameter overload of GetDataTable, then adds an
        ' ORDER BY taken verbatim from strOrderBy.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            ' strOrderBy is appended as raw SQL after any WHERE clause, so it must be a sort list
            ' SQL Server accepts. For example, "[PrivilegeLevel] DESC, [PrivilegeID]" gives "...
            ' ORDER BY [PrivilegeLevel] DESC, [PrivilegeID]". An empty string leaves a bare ORDER
            ' BY that the server rejects, and the caller sees that as the wrapped exception.
            strSelectCommand &= " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' Parameters are attached after the ORDER BY text is built. Only the WHERE
                ' placeholders refer to them; the sort text uses none.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    adAdapter.Fill(dtbTable)
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataTable object.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxPrivileges.clsDtxPrivileges
        ' Works like the parameter overload of GetDataTable, except that string values are matched
        ' with LIKE, so callers can pass wildcard patterns.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            ' The clause chosen for each parameter depends on the runtime type of its Value, not
            ' on its SqlDbType.
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf (TypeOf spParam.Value Is String) Then
                    ' A String value such as "Admin%" on "@PrivilegeDescription" produces
                    ' "[PrivilegeDescription] LIKE @PrivilegeDescription", so '%' and '_' in the
                    ' value act as wildcards.
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values fall back to equality, such as a Boolean for
                    ' [PrivilegeIsActive] or a Long for [PrivilegeID]. DBNull.Value is not a
                    ' String and also lands here; under SQL Server's default ANSI_NULLS setting,
                    ' "= NULL" matches no row.
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' Parameter values are sent separately from the query text, whichever comparison
                ' was chosen for them.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    adAdapter.Fill(dtbTable)
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataTable object. Output is sorted according to provided SQL String.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                                ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                                ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxPrivileges.clsDtxPrivileges
        ' Combines the LIKE-or-equality filter of GetDataTableLike with the raw ORDER BY of
        ' GetDataTableSort.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            ' For example, "@PrivilegeDescription" = "%read%" plus "@PrivilegeIsActive" = True
            ' builds "WHERE [PrivilegeDescription] LIKE @PrivilegeDescription AND
            ' [PrivilegeIsActive] = @PrivilegeIsActive".
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf (TypeOf spParam.Value Is String) Then
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            ' The ORDER BY follows the WHERE clause, or follows the FROM clause directly when
            ' there are no parameters, which is the order SQL requires.
            strSelectCommand &= " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    adAdapter.Fill(dtbTable)
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose primary keys match the provided parameters. Results are returned in a DataTable object.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                        ByVal lngPrivilegeID As Long) As clsDbxPrivileges.clsDtxPrivileges
        ' Key lookup that takes a Long instead of SqlParameter objects, so the query text is fixed
        ' and needs no name checks. Calling GetDataTable with a Long third argument binds to this
        ' overload, because a Long cannot convert to SqlParameter.
        Try
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges] " & _
                "WHERE [PrivilegeID] = @PrivilegeID"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the .NET value, here BigInt from Long. The
                ' result is an empty table when no row has this PrivilegeID.
                cmdSelect.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    adAdapter.Fill(dtbTable)
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose primary keys match the provided parameters. Results are returned in a DataTable object. Output is sorted according to provided SQL String.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                            ByVal lngPrivilegeID As Long) As clsDbxPrivileges.clsDtxPrivileges
        Try
            ' strOrderBy is concatenated into the text after the key filter, so it orders only the
            ' rows that share this PrivilegeID.
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges] " & _
                "WHERE [PrivilegeID] = @PrivilegeID" & _
                " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' Binds the key the same way as the unsorted overload; only the query text
                ' differs.
                cmdSelect.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtbTable As New clsDbxPrivileges.clsDtxPrivileges
                    adAdapter.Fill(dtbTable)
                    Return dtbTable
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

#End Region

#Region "Get Data Set"

    ''' <summary>
    ''' Gets all records from table "xPrivileges" and returns them in a DataSet object.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsxPrivileges
        ' Unfiltered overload that returns a DataSet. A call with only a connection and a
        ' transaction binds here, because Visual Basic prefers an overload that needs no
        ' ParamArray expansion.
        Try
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    ' The table-name argument makes Fill put the rows into the DataSet table
                    ' called "xPrivileges" instead of the adapter's default "Table", so callers
                    ' can find the rows under that name.
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            ' Unlike the table methods, the prefix here reads GetDataSet, so the message shows
            ' that a DataSet was being filled.
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets all records from table "xPrivileges" and returns them in a DataSet object. Output is sorted according to provided SQL String.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsxPrivileges
        ' Unfiltered DataSet read with strOrderBy appended as raw SQL. For example, "[PrivilegeID]
        ' DESC" gives "SELECT ... FROM [xPrivileges] ORDER BY [PrivilegeID] DESC".
        Try
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            strSelectCommand &= " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    ' Filled under the name "xPrivileges" just like the unsorted overload, so
                    ' callers read the same table either way.
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataSet object.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxPrivileges
        ' DataSet counterpart of the parameter overload of GetDataTable. Every parameter becomes
        ' an equality condition whatever the type of its value, and no parameters at all yields
        ' every row.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    ' This is thrown inside the Try, so the caller receives it nested in the
                    ' wrapped exception from the general handler.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    ' Rows land in the DataSet table "xPrivileges", as in the unfiltered overload.
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataSet object. Output is sorted according to provided SQL String.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxPrivileges
        ' Builds the equality filter from aspParams, then appends strOrderBy. With no parameters
        ' it returns the same rows as the unfiltered GetDataSetSort.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            ' For example, parameter "@PrivilegeIsActive" = True with strOrderBy
            ' "[PrivilegeLevel]" yields "... WHERE [PrivilegeIsActive] = @PrivilegeIsActive ORDER
            ' BY [PrivilegeLevel]".
            strSelectCommand &= " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataSet object.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxPrivileges
        ' DataSet counterpart of GetDataTableLike. The choice between LIKE and equality is made
        ' per parameter, so one call can mix both kinds of condition.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf (TypeOf spParam.Value Is String) Then
                    ' Only the value's runtime type decides the comparison. A string "5" on
                    ' "@PrivilegeLevel" is compared with LIKE even if that column holds numbers,
                    ' leaving any conversion to SQL Server.
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose columns contain matching values to the fields in aspParams. Results are returned in a DataSet object. Output is sorted according to provided SQL String.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                              ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                              ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxPrivileges
        ' Applies the same per-parameter LIKE-or-equality filter as GetDataSetLike, with
        ' strOrderBy appended after it.
        Try
            Dim lstrWhereClauses As New System.Collections.Generic.List(Of String)
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges]"

            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf (TypeOf spParam.Value Is String) Then
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrWhereClauses.Count > 0) Then
                strSelectCommand &= " WHERE " & Microsoft.VisualBasic.Join(lstrWhereClauses.ToArray, " AND ")
            End If

            ' Appended last, once the WHERE clause is complete, because ORDER BY must close the
            ' statement.
            strSelectCommand &= " ORDER BY " & strOrderBy

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from table "xPrivileges" whose primary keys match the provided parameters. Results are returned in a DataSet object.
    ''' </summary>
    ''' <remarks>
    ''' The primary table in the DataSet returned is "xPrivileges".
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                      ByVal lngPrivilegeID As Long) As clsDsxPrivileges
        ' Key lookup into a DataSet. It mirrors the Long overload of GetDataTable but fills the
        ' "xPrivileges" table of a new clsDsxPrivileges.
        Try
            Dim strSelectCommand As String = "SELECT " & _
                "[PrivilegeID], " & _
                "[PrivilegeLevel], " & _
                "[PrivilegeDescription], " & _
                "[PrivilegeIsActive] " & _
                "FROM [xPrivileges] " & _
                "WHERE [PrivilegeID] = @PrivilegeID"

            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
                ' The parameter name must match the literal "@PrivilegeID" in the query text
                ' above, or the server reports an undeclared variable.
                cmdSelect.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                Using adAdapter As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Dim dtsSet As New clsDsxPrivileges
                    adAdapter.Fill(dtsSet, "xPrivileges")
                    Return dtsSet
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As System.Exception
            ' Any error here, including an unreachable server or a transaction mismatch, comes
            ' back as this ApplicationException with the original exception as InnerException.
            Throw New System.ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & exError.Message, exError)
        End Try
    End Function

#End Region

End Class
