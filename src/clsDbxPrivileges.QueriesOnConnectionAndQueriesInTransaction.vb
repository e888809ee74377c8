Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxPrivileges

    ''' <summary>
    ''' Checks that an ORDER BY clause only names columns of the table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">String value denoting the column to order the recordset by</param>
    ''' <returns>The checked ORDER BY clause</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing or an empty string is handed back unchanged without any check.
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        ' Each comma-separated part is checked on its own, so "PrivilegeLevel DESC, [PrivilegeID]"
        ' passes, while a trailing comma leaves an empty part that fails the pattern.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Only the four columns of xPrivileges are accepted, in any letter case and optionally
            ' bracketed, each followed by at most one ASC or DESC; "PrivilegeLevel DESC DESC"
            ' fails.
            If Not Regex.IsMatch(strPart, "^\s*\[?(PrivilegeID|PrivilegeLevel|PrivilegeDescription|PrivilegeIsActive)\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' One bad part rejects the whole clause, and the message quotes the clause exactly
                ' as it was passed.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
        ' The clause is returned as passed, not rebuilt from the matched parts.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Retrieves a filtered data set based on the WHERE criteria. Only equals and like comparisons are supported.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="aspParams">Optional The optional list of SqlParameters (ParameterName, ParameterValue)</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetDataSetLike(scConnection, New SqlParameter("@Column1", strColumn1), New SqlParameter("@Column2", dtmColumn2))
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges
        ' Every failure in this block, including the leading '@' check, reaches the caller as an
        ' ApplicationException wrapping the original error; only a ThreadAbortException passes
        ' through unwrapped.
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                ' The parameter name without its '@' is used as the column name, so
                ' "@PrivilegeLevel" filters [PrivilegeLevel], and the name must match a column of
                ' xPrivileges for the query to run.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A String value is compared with LIKE, so % and _ inside it act as wildcards; any
                ' other value, including Nothing or DBNull, gets an equality test.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name: "@PrivilegeDescription" gives
                    ' "[PrivilegeDescription] LIKE @PrivilegeDescription".
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Under SQL Server's default ANSI_NULLS setting, an equality test against a
                    ' DBNull value matches no row.
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The command's parameter collection now holds the passed SqlParameter
                    ' objects, and adding the same objects to another command's collection throws.
                    Dim dsxReturn As New clsDsxPrivileges
                    ' Rows go into the data set's table named xPrivileges, and Fill adds a table
                    ' of that name if there is none. Fill opens a closed connection and closes it
                    ' again, but leaves an open one open.
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves a sorted filtered data set based on the WHERE criteria and the ORDER BY column
    ''' </summary>
    ''' <param name="strOrderBy">String value denoting the column to order the recordset by</param>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="aspParams">Optional The optional list of SqlParameters (ParameterName, ParameterValue)</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetDataSetLikeSort(strOrderBy, scConnection, New SqlParameter("@Column1", strColumn1), New SqlParameter("@Column2", dtmColumn2))
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges
        ' As in GetDataSetLike, every failure comes back wrapped in an ApplicationException,
        ' including a clause rejected by CheckOrderBy.
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                ' Same rule as GetDataSetLike: the name without '@' becomes the filtered column.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The ORDER BY is appended after the optional WHERE clause, so with no parameters
                ' every row comes back sorted.
                If TypeOf spParam.Value Is String Then
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Add our ORDER BY clause
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    ' Every matching row is filled into the xPrivileges table, in the order given
                    ' by the checked clause.
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLikeSort()

    ''' <summary>
    ''' Retrieves the records with the given PrivilegeID as a strongly typed DataSet.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetDataSet(scConnection, lngPrivilegeID)
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngPrivilegeID As Int64) As clsDsxPrivileges
        ' The only parameter is the ID, so the result holds zero or one row per matching
        ' PrivilegeID.
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue sends the Int64 as a bigint parameter.
                scmCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    ' An ID with no row leaves the xPrivileges table empty; the data set itself is
                    ' still returned, never Nothing.
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves the records with the given PrivilegeID as a strongly typed and sorted DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">String value denoting the column to order the recordset by</param>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetDataSetSort(strOrderBy, scConnection, lngPrivilegeID)
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPrivilegeID As Int64) As clsDsxPrivileges
        ' CheckOrderBy runs inside the Try, so a rejected clause arrives wrapped twice: its
        ' ApplicationException becomes the inner exception of the one thrown below.
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function 'GetDataSetSort()

    ''' <summary>
    ''' Retrieves a single record table as a strongly typed DataSet.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetRecord(scConnection, lngPrivilegeID)
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngPrivilegeID As Int64) As clsDsxPrivileges
        ' The query is the same as in GetDataSet, and the result is a data set, not a row; a
        ' missing ID gives an empty table.
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a single record based on the WHERE criteria.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="aspParams">Optional The optional list of SqlParameters (ParameterName, ParameterValue)</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetRecord(scConnection, New SqlParameter("@Column1", strColumn1), New SqlParameter("@Column2", dtmColumn2))
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges
        ' With no parameters there is no WHERE clause, and every row of xPrivileges is returned.
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                ' Unlike GetRecordLike, every value is compared with equality, strings included,
                ' so % and _ in a string are not treated as wildcards.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    ' Every matching row is filled, not just the first.
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function 'GetRecord()

    ''' <summary>
    ''' Retrieves a single record based on the WHERE criteria. Only equals and like comparisons are supported.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="aspParams">Optional The optional list of SqlParameters (ParameterName, ParameterValue)</param>
    ''' <returns>DataSet</returns>
    ''' <exception cref="ApplicationException">Throws ApplicationException</exception>
    ''' <remarks>
    ''' Example:
    ''' <code>
    ''' Dim dsx AS clsDsxPrivileges = clsDbxPrivileges.GetRecordLike(scConnection, New SqlParameter("@Column1", strColumn1), New SqlParameter("@Column2", dtmColumn2))
    ''' </code>
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges
        ' With no parameters every row of the table is returned.
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values filter with LIKE and all other values with equality, as in
                ' GetDataSetLike.
                If TypeOf spParam.Value Is String Then
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsxReturn As New clsDsxPrivileges
                    ' Every matching row is filled, so a pattern can return several records.
                    sdaAdapter.Fill(dsxReturn, "xPrivileges")
                    Return dsxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured'
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function 'GetRecordLike

    ''' <summary>
    ''' Returns the first row of xPrivileges read through stTransaction, or Nothing when the table
    ''' is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPrivileges.clsDrxPrivileges
        Dim drxReturn As clsDbxPrivileges.clsDrxPrivileges = Nothing
        ' stTransaction may be Nothing only while the connection has no pending transaction; if
        ' one is pending, the command must carry it or execution throws.
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The returned row still refers to this table after the Using block disposes
                    ' it.
                    Using dtxPrivileges As New clsDbxPrivileges.clsDtxPrivileges
                        sdaAdapter.Fill(dtxPrivileges)
                        ' Only the first row is kept; any further rows are dropped.
                        If dtxPrivileges.Rows.Count > 0 Then drxReturn = dtxPrivileges.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

        ' Return a result
        Return drxReturn

    End Function

    ''' <summary>
    ''' Returns the first row that matches all equality filters, or Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxPrivileges.clsDrxPrivileges
        Dim drxReturn As clsDbxPrivileges.clsDrxPrivileges = Nothing
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Every value is compared with equality, strings included.
                aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtxPrivileges As New clsDbxPrivileges.clsDtxPrivileges
                        sdaAdapter.Fill(dtxPrivileges)
                        ' When several rows match, which one comes first is up to the server,
                        ' since the query has no ORDER BY.
                        If dtxPrivileges.Rows.Count > 0 Then drxReturn = dtxPrivileges.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

        ' Return a result
        Return drxReturn

    End Function

    ''' <summary>
    ''' Returns the first row that matches all filters, with strings compared by LIKE, or Nothing
    ''' when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxPrivileges.clsDrxPrivileges
        Dim drxReturn As clsDbxPrivileges.clsDrxPrivileges = Nothing
        Try
            ' Build a criteria string from the provided parameters
            Dim aspCriteria As New List(Of String)

            ' Build the default SQL command
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Build the optional WHERE clause if we have parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A String value is treated as a LIKE pattern; any other value gets an equality
                ' test.
                If TypeOf spParam.Value Is String Then
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aspCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add our WHERE clause to the base SQL if we have one
            If aspCriteria.Count > 0 Then strSQL &= " WHERE " & Join(aspCriteria.ToArray, " AND ")

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the parameters to the Command object
                scmCommand.Parameters.AddRange(aspParams)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtxPrivileges As New clsDbxPrivileges.clsDtxPrivileges
                        sdaAdapter.Fill(dtxPrivileges)
                        ' A broad pattern can match many rows, and only the first one returned by
                        ' the server is kept.
                        If dtxPrivileges.Rows.Count > 0 Then drxReturn = dtxPrivileges.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

        ' Return a result
        Return drxReturn

    End Function

    ''' <summary>
    ''' Returns the row with this PrivilegeID read through stTransaction, or Nothing when the ID is
    ''' not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPrivilegeID As Int64) As clsDbxPrivileges.clsDrxPrivileges
        Dim drxReturn As clsDbxPrivileges.clsDrxPrivileges = Nothing
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The Int64 is sent as a bigint parameter.
                scmCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtxPrivileges As New clsDbxPrivileges.clsDtxPrivileges
                        sdaAdapter.Fill(dtxPrivileges)
                        If dtxPrivileges.Rows.Count > 0 Then drxReturn = dtxPrivileges.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

        ' Return a result
        Return drxReturn

    End Function

    ''' <summary>
    ''' Returns every row of xPrivileges read through stTransaction. The caller owns and disposes
    ''' the returned table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPrivileges.clsDtxPrivileges
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtxReturn As New clsDbxPrivileges.clsDtxPrivileges
                    ' With no table name, Fill writes into the typed table itself, and an empty
                    ' result leaves it with no rows rather than returning Nothing.
                    sdaAdapter.Fill(dtxReturn)
                    Return dtxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPrivileges.clsDtxPrivileges
        ' A clause rejected by CheckOrderBy is thrown inside this Try, so it reaches the caller
        ' wrapped in the ApplicationException below.
        Try
            ' Build the string-based SQL
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the SqlCommand object
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Populate a data-set from the passed parameters
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtxReturn As New clsDbxPrivileges.clsDtxPrivileges
                    ' Rows arrive in the order set by the checked clause.
                    sdaAdapter.Fill(dtxReturn)
                    Return dtxReturn
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Do not report on ThreadAbortExceptions
            Throw

        Catch ex As Exception
            ' An error has occured
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try

    End Function

End Class
