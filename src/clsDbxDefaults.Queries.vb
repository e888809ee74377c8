#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

''' <summary>
''' Data access class for table "xDefaults"
''' </summary>
''' <remarks></remarks>
Partial Friend NotInheritable Class clsDbxDefaults

#Region " Select Methods "

    ''' <summary>
    ''' Checks that an order by clause only holds column names with an optional sort direction
    ''' </summary>
    ''' <param name="strOrderBy">String: Order by clause to check</param>
    ''' <remarks></remarks>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Rejects Nothing, empty and blank text, because the pattern needs at least one name
        ' character. Each comma-separated item is a name made of word characters, brackets and
        ' dots, optionally followed by ASC or DESC in any letter case. For example, "[DefaultKey]
        ' desc, DefaultID" passes, while "[Default Key]" and "DefaultKey;" fail because spaces
        ' inside a name and semicolons are not allowed characters. Only text that passes is pasted
        ' into an ORDER BY clause.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?\s*(,\s*[\w\[\]\.]+(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase) Then
            ' Callers run this inside their own Try, so their catch wraps this exception again and
            ' this message arrives as the InnerException.
            Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
        End If
    End Sub

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtxDefaults

        ' Returns every row of xDefaults in a typed table, in no set order. An empty table gives
        ' an empty result, not an error.
        Try

            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

            ' Returning from inside the nested Using blocks still disposes the adapter, command
            ' and connection, so the connection is closed on success and on failure.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        ' The connection is already open, so Fill leaves it open and the Using
                        ' block closes it.
                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            ' Rethrown as it is, so a thread abort is not wrapped into an ApplicationException
            ' like the other failures.
            Throw

        Catch ex As Exception

            ' Any other failure, such as a bad connection string or an SQL error, reaches callers
            ' as an ApplicationException with the original error as its InnerException.
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxDefaults

        ' Same as GetDataTable, but sorted by the caller's ORDER BY text.
        Try

            ' Must run before the SQL is built, because strOrderBy goes into the statement as
            ' plain text, not as a parameter. Nothing or blank text would otherwise leave an empty
            ' ORDER BY.
            CheckOrderBy(strOrderBy)

            Dim strSQL As String = _
                "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] " & _
                    "ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults()

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxDefaults

        ' Equality filter. Each parameter name, without its "@", names the column it must match,
        ' and all filters are joined with AND. Passing no parameters returns the whole table.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                ' The name serves as both the column name and the placeholder, so without "@" the
                ' placeholder in the SQL would not be a valid variable.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' For example, "@DefaultKey" gives "[DefaultKey] = @DefaultKey". Trim removes
                ' every leading and trailing "@". A name that is not a column of xDefaults fails
                ' at run time with an SQL error.
                alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            ' With no parameters the WHERE is left out, because "WHERE" with nothing after it is
            ' invalid SQL.
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    ' The caller's own parameter objects are attached here. A SqlParameter can
                    ' belong to only one collection at a time, so callers must pass new objects
                    ' for each call.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxDefaults

        ' Equality filter as in GetDataTable(aspParams), then sorted.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            'Add order by
            CheckOrderBy(strOrderBy)
            ' ORDER BY must follow the WHERE clause, so it is appended last. A bad parameter name
            ' is reported before a bad sort clause.
            strSQL &= " ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxDefaults

        ' Like GetDataTable(aspParams), but string values are compared with LIKE, so callers
        ' supply their own wildcards. For example, "Stock%" matches keys that start with "Stock".
        ' The characters "_" and "[" in a value also act as pattern characters.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The test looks at the run-time value, not at SqlDbType. A DBNull.Value or a
                ' numeric value falls through to "=", and "= NULL" matches no rows under the
                ' default ANSI_NULLS setting.
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' String parameters are filtered using the "LIKE" operator.  Other parameters are filtered using the "=" operator
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxDefaults

        ' LIKE filter as in GetDataTableLike, then sorted.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Same string test as GetDataTableLike, so DBNull.Value falls through to "=" here
                ' too.
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            'Add order by
            CheckOrderBy(strOrderBy)
            ' Appended after the WHERE clause, as SQL requires.
            strSQL &= " ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal lngDefaultID As Long) As clsDtxDefaults

        ' Returns the rows whose DefaultID equals the given value, or an empty table when none
        ' match.
        Try

            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]" & _
                    " WHERE [DefaultID] = @DefaultID"

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    ' AddWithValue infers the SQL type from the Long, so the value is sent as
                    ' bigint.
                    cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a dataTable
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <param name="lngDefaultID">Long: Value to match in column "DefaultID"</param>
    ''' <returns>clsDtxDefaults: Datatable containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngDefaultID As Long) As clsDtxDefaults

        ' ID lookup as in GetDataTable(lngDefaultID), with the caller's sort applied.
        Try

            ' Checked before the SQL is built, for the same reason as in GetDataTableSort.
            CheckOrderBy(strOrderBy)

            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue]" & _
                    " FROM [xDefaults]" & _
                    " WHERE [DefaultID] = @DefaultID ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDtxDefaults()

                        daAdapter.Fill(dt)

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a DataSet
    ''' </summary>
    ''' <returns>clsDsxDefaults: DataSet containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsxDefaults

        ' Data set version of GetDataTable.
        Try

            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDsxDefaults

                        ' The table name makes Fill load the rows into a table called "xDefaults".
                        ' Without a name, Fill would use its default name "Table".
                        daAdapter.Fill(dt, "xDefaults")

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a DataSet
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <returns>clsDsxDefaults: DataSet containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxDefaults

        ' Data set version of GetDataTableSort.
        Try

            ' Must pass before strOrderBy is pasted into the SQL below.
            CheckOrderBy(strOrderBy)

            Dim strSQL As String = _
                "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] " & _
                    "ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDsxDefaults()

                        ' Named for the same reason as in GetDataSet.
                        daAdapter.Fill(dt, "xDefaults")

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a DataSet
    ''' </summary>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDsxDefaults: DataSet containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxDefaults

        ' Equality filter as in GetDataTable(aspParams), returned in a data set.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' As before, the parameter name without "@" must be a column of xDefaults.
                alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    ' The parameter objects become owned by this command's collection, so pass new
                    ' ones for each call.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDsxDefaults

                        daAdapter.Fill(dt, "xDefaults")

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a DataSet
    ''' </summary>
    ''' <param name="strOrderBy">String: Name of a field to order by, append "DESC" to the name for a descending sort (e.g. "ExpenseID DESC")</param>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDsxDefaults: DataSet containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxDefaults

        ' Equality filter, then sorted, returned in a data set.
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            'Add order by
            CheckOrderBy(strOrderBy)
            ' Appended after the WHERE clause, which SQL requires.
            strSQL &= " ORDER BY " & strOrderBy

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDsxDefaults

                        daAdapter.Fill(dt, "xDefaults")

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Selects rows from the "xDefaults" table and puts them into a DataSet
    ''' String parameters are filtered using the "LIKE" operator.  Other parameters are filtered using the "=" operator
    ''' </summary>
    ''' <param name="aspParams">SqlParameter(s) to filter the select on</param>
    ''' <returns>clsDsxDefaults: DataSet containing the selected rows</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxDefaults

        ' LIKE filter as in GetDataTableLike, returned in a data set. Non-string values still use
        ' "=".
        Try

            'List of all where clauses to apply
            Dim alstrWhere As New List(Of String)

            'Add where clauses
            Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scnConnection.Open()

                Using cmdSelect As New SqlCommand(strSQL, scnConnection)

                    cmdSelect.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(cmdSelect)

                        Dim dt As New clsDsxDefaults

                        ' Named so the rows land in the "xDefaults" table and not in a default
                        ' table called "Table".
                        daAdapter.Fill(dt, "xDefaults")

                        Return dt

                    End Using 'daAdapter

                End Using 'cmdSelect

                scnConnection.Close()

            End Using 'scnConnection

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)

        End Try

    End Function

#End Region

End Class
