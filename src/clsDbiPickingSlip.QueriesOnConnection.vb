' Reads rows of the iPickingSlip table over a SqlConnection supplied by the caller. It returns
' them as the typed row, table or dataset classes clsDriPickingSlip, clsDtiPickingSlip and
' clsDsiPickingSlip. Every query selects the same five columns. The variants add a key filter, a
' WHERE clause built from SqlParameter names, LIKE matching for string values, or an ORDER BY that
' must first pass CheckPickingSlipOrderBy. Each method builds its SQL text, binds parameters to a
' SqlCommand and lets a SqlDataAdapter fill a newly created container, rethrowing any failure
' other than a thread abort as an ApplicationException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend Class clsDbiPickingSlip

#Region " 5 SELECT Methods "

    ''' <summary>
    ''' Load a DataRow from the table
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngPickingSlipID As Int64) As clsDriPickingSlip
        ' Stays Nothing when no row matches the key, so callers must test the result for Nothing
        ' rather than expect an exception.
        Dim driPickingSlip As clsDriPickingSlip = Nothing
        Try
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Int64 argument, so the key is sent as
                ' bigint and bound as a value rather than spliced into the text.
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The DirectCast below relies on this typed table producing rows of type
                    ' clsDriPickingSlip; filling a plain DataTable would make that cast throw.
                    Using dtiPickingSlip As New clsDtiPickingSlip
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards; an already open connection is left open, so one connection
                        ' can serve several of these calls.
                        sdaAdapter.Fill(dtiPickingSlip)
                        ' Only the first row is taken; any further rows returned for the key would
                        ' be ignored.
                        If dtiPickingSlip.Rows.Count > 0 Then
                            driPickingSlip = DirectCast(dtiPickingSlip.Rows(0), clsDriPickingSlip)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' A bare Throw re-raises the abort with its stack intact instead of letting the
            ' general handler below wrap it in an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is prefixed with
            ' the method and table name so the failing query can be identified.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        ' Reached only when no exception escaped, so the result is either the matching row or
        ' Nothing.
        Return driPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiPickingSlip
        ' Assigned only inside the Try; any failure throws before the Return, so an unassigned
        ' value is never returned.
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' There is no WHERE or ORDER BY, so every row comes back in whatever order the server
            ' chooses.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' Created but not disposed here, because the filled table passes to the
                    ' caller.
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        ' An empty table, not Nothing, is returned when iPickingSlip has no rows.
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with sorting.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' The sort text is checked while the string is built, before any command exists, so a
            ' rejected expression throws without querying the server. It is concatenated verbatim,
            ' which is why every path that appends it calls the check.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' Validation errors from CheckPickingSlipOrderBy also land here and reach the caller
            ' wrapped a second time.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with parameterized filtering.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' Collects one predicate per parameter; the predicates are joined with AND, so each
            ' extra parameter narrows the result.
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            For Each sp As SqlParameter In aspParams
                ' The name serves both as the placeholder and, without the at sign, as the column
                ' name, so it must carry the at sign. This throw is inside the Try and reaches the
                ' caller wrapped by the handler below.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' For a parameter named "@PickingSlipNo" this adds "[PickingSlipNo] =
                ' @PickingSlipNo". Trim strips at signs from both ends, and the remaining name
                ' must be a real column of iPickingSlip or the server rejects the query.
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' With no parameters the list stays empty, no WHERE is added, and the whole table
            ' comes back, as with the parameterless overload.
            If listWhere.Count > 0 Then
                ' Two parameters, @PickingSlipNo and @PickingSlipTitle, give " WHERE
                ' [PickingSlipNo] = @PickingSlipNo AND [PickingSlipTitle] = @PickingSlipTitle".
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects are attached directly. ADO.NET refuses a
                ' parameter already held by another command's collection, so callers should pass
                ' new parameter objects on each call.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with parameterized filtering and sorting.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' Builds the same equality WHERE clause as the filtered GetDataTable overload and then
            ' appends a sort.
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' ORDER BY must follow the complete WHERE clause; appending it inside the loop or
            ' before the WHERE would produce invalid SQL.
            strSQL &= " ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters are bound after the full text, including the sort, is built; the sort
                ' text itself carries no parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetDataTable even though this is the sorting overload, so the
            ' inner exception is the reliable guide to what failed.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with parameterized filtering. If a parameter value is another type other than string, then the column values must match the value. For string parameter values, the column values must match the value as a LIKE pattern.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' With the value "Urgent%", "@PickingSlipTitle" gives "[PickingSlipTitle] LIKE
                ' @PickingSlipTitle", which matches titles that start with Urgent. An Int64 value
                ' of 42 for "@PickingSlipNo" takes the equality branch. A Nothing or DBNull value
                ' is not a String and also takes the equality branch.
                If TypeOf sp.Value Is String Then
                    ' The caller supplies any % or _ wildcards in the value. Without them, LIKE
                    ' matches only the given text.
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' The type test above looks only at Value and not at the parameter's SqlDbType, so
                ' a string value always chooses LIKE.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with parameterized filtering and sorting as text. If a parameter value is another type other than string, then the column values must match the value. For string parameter values, the column values must match the value as a LIKE pattern.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            ' Each parameter gets LIKE or equality exactly as in GetDataTableLike, before the sort
            ' is added.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' The sort is validated only after the parameter names pass their check, so a bad
            ' parameter name is reported before a bad sort expression.
            strSQL &= " ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, filtered by key.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngPickingSlipID As Int64) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' Returns a table rather than a row: an empty table when the key is absent, where
            ' GetDataRow returns Nothing.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' The key is bound as a bigint parameter, as in GetDataRow.
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataTable from the table, with filtering and sorting.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPickingSlipID As Int64) As clsDtiPickingSlip
        Dim dtiPickingSlip As clsDtiPickingSlip
        Try
            ' The key is a parameter while the validated sort is concatenated; with a single key,
            ' the sort only changes order if the key matches several rows.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dtiPickingSlip = New clsDtiPickingSlip()
                    sdaAdapter.Fill(dtiPickingSlip)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dtiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataSet from the table
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiPickingSlip
        Dim dsiPickingSlip As clsDsiPickingSlip
        Try
            ' Same unfiltered query as GetDataTable; only the container differs.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The typed dataset is created inside the adapter's Using but passes to the
                    ' caller, so it is not disposed here.
                    dsiPickingSlip = New clsDsiPickingSlip
                    ' The table name makes Fill load the rows into the dataset table called
                    ' iPickingSlip, creating that table if the dataset lacks it.
                    sdaAdapter.Fill(dsiPickingSlip, "iPickingSlip")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dsiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataSet from the table, with sorting.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiPickingSlip
        Dim dsiPickingSlip As clsDsiPickingSlip
        Try
            ' The sort is checked before the dataset is created, so an invalid expression leaves
            ' nothing half-filled.
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dsiPickingSlip = New clsDsiPickingSlip
                    sdaAdapter.Fill(dsiPickingSlip, "iPickingSlip")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dsiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataSet from the table, with parameterized filtering.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
        Dim dsiPickingSlip As clsDsiPickingSlip
        Try
            ' The WHERE clause is built the same way as in the filtered GetDataTable, including
            ' the at-sign check.
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Example: "@PickingSlipID" becomes "[PickingSlipID] = @PickingSlipID".
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dsiPickingSlip = New clsDsiPickingSlip
                    ' Rows go into the dataset's iPickingSlip table, so related tables in the
                    ' dataset are not touched by this call.
                    sdaAdapter.Fill(dsiPickingSlip, "iPickingSlip")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dsiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataSet from the table, with parameterized filtering and sorting.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
        Dim dsiPickingSlip As clsDsiPickingSlip
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            ' Filters follow the same rules as GetDataSet; the checked sort is appended after the
            ' WHERE.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' Appended after the optional WHERE, so the text is valid whether or not any
            ' parameters were given.
            strSQL &= " ORDER BY " & CheckPickingSlipOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dsiPickingSlip = New clsDsiPickingSlip
                    sdaAdapter.Fill(dsiPickingSlip, "iPickingSlip")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dsiPickingSlip
    End Function

    ''' <summary>
    ''' Load a DataSet from the table, with parameterized filtering. If a parameter value is another type other than string, then the column values must match the value. For string parameter values, the column values must match the value as a LIKE pattern.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
        Dim dsiPickingSlip As clsDsiPickingSlip
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Strings become LIKE predicates and other values become equality predicates, as
                ' in GetDataTableLike.
                If TypeOf sp.Value Is String Then
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    dsiPickingSlip = New clsDsiPickingSlip
                    sdaAdapter.Fill(dsiPickingSlip, "iPickingSlip")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' As in the other methods, the parameter-name check and any SQL error both arrive here
            ' and are wrapped.
            Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & ex.Message, ex)
        End Try
        Return dsiPickingSlip
    End Function

    ''' <summary>
    ''' Accept a sort expression only if it names columns of the table, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function CheckPickingSlipOrderBy(ByVal strOrderBy As String) As String
        ' The allow-list matches the five selected columns; a column added to the SELECT must also
        ' be added here before callers can sort on it.
        Dim astrColumns() As String = {"PickingSlipID", "PickingSlipDateTime", "PickingSlipTitle", "PickingSlipNote", "PickingSlipNo"}
        ' VB Split on commas gives one term per sort key. An empty string or a trailing comma
        ' yields an empty term, which has no parts and fails below.
        For Each strTerm As String In Split(strOrderBy, ",")
            ' Spaces and tabs separate the column from the direction, and RemoveEmptyEntries drops
            ' repeated whitespace, so "  PickingSlipNo   DESC " yields exactly two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Brackets are trimmed only for the comparison, and case is ignored, so
            ' "[pickingslipno]" is accepted. "PickingSlipNo DESC NULLS" has three parts and fails.
            Dim blnValid As Boolean = astrParts.Length >= 1 AndAlso astrParts.Length <= 2 AndAlso Array.Exists(astrColumns, Function(strColumn) String.Equals(strColumn, astrParts(0).Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase))
            If blnValid AndAlso astrParts.Length = 2 Then
                ' The direction must be ASC or DESC in any letter case; "PickingSlipNo down"
                ' fails.
                blnValid = String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)
            End If
            If Not blnValid Then
                ' One bad term rejects the whole expression, and the message quotes the full input
                ' rather than just the failing term.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        ' The caller's text is returned unchanged, brackets and casing included, once every term
        ' has passed; callers concatenate this returned value straight after ORDER BY.
        Return strOrderBy
    End Function

#End Region

End Class
