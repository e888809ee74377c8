' Reads rows of the xErrorLogging table through a caller-supplied SqlConnection and returns them
' in three shapes: a typed DataSet (GetRecord*), a single typed row (GetDataRow*) or a typed
' DataTable (GetDataTable*). Every method selects the same four columns, adds an optional WHERE
' built from the supplied SqlParameter names (equality, or LIKE for string values in the *Like
' variants) and an optional validated ORDER BY, then runs the query through a SqlDataAdapter. The
' GetRecord methods build their commands without a transaction, while the others enlist the given
' SqlTransaction. Any failure except a thread abort is rethrown as an ApplicationException that
' names the method and table and keeps the original as InnerException.
Option Strict On
Option Explicit On

Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework.Common
Imports CyrofenInventoryBusinessFramework.DataTypes

Partial Friend NotInheritable Class clsDbxErrorLogging


#Region " Table Load "
    '###################################################################
    '  Table Load
    '###################################################################

    Friend Shared Function GetRecord(
            ByVal scConnection As SqlConnection,
            ByVal lngLogId As Long
            ) As clsDsxErrorLogging
        ' Loads at most the row whose LogId matches into a new typed DataSet. With no match the
        ' DataSet comes back with an empty xErrorLogging table rather than Nothing.
        Try
            ' The key is bound as @LogId rather than concatenated, so the statement text never
            ' changes with the value.
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging] " &
                    "WHERE [LogId] = @LogId"
            ' No transaction is attached, so SqlClient refuses to run this on a connection that
            ' has a pending local transaction; use the GetDataRow/GetDataTable overloads in that
            ' case.
            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so @LogId is sent as a
                ' bigint.
                cmdData.Parameters.AddWithValue("@LogId", lngLogId)


                Using daData As New SqlDataAdapter(cmdData)
                    Dim dsData As New clsDsxErrorLogging
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection stays open. Naming "xErrorLogging" makes Fill load
                    ' the DataSet's table of that name instead of adding a default "Table".
                    daData.Fill(dsData, "xErrorLogging")
                    Return dsData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrowing the thread abort unchanged keeps it out of the general handler below, so
            ' it is never wrapped as an ApplicationException.
            Throw

        Catch ex As Exception
            ' Wraps every other failure, SQL errors and connection problems alike, prefixing the
            ' method and table while keeping the original as InnerException.
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetRecord: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filter overload: each parameter becomes one equality test on the column of the same name.
    ''' Passing no parameters reads the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(
            ByVal scConnection As SqlConnection,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDsxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                ' The name must carry the leading '@' because it is used both as the placeholder
                ' and, stripped, as the column name. This exception is raised inside the Try, so
                ' the caller receives it wrapped by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: a parameter named "@UserID" produces "[UserID] = @UserID". Trim removes
                ' '@' from both ends of the name.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Conditions are joined with AND, so two parameters @UserID and @LogDate yield "WHERE
            ' [UserID] = @UserID AND [LogDate] = @LogDate"; an empty list leaves the SELECT
            ' unfiltered.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection)
                ' The same SqlParameter objects are added to the command, so the placeholders
                ' written above resolve to the values the caller set on them.
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dsData As New clsDsxErrorLogging
                    daData.Fill(dsData, "xErrorLogging")
                    Return dsData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetRecord: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like the filter overload of GetRecord, except that string-valued parameters are matched with
    ''' LIKE, so the caller puts any wildcards in the value itself.
    ''' </summary>
    Friend Shared Function GetRecordLike(
            ByVal scConnection As SqlConnection,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDsxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: @LogDescription set to "%timeout%" gives "[LogDescription] LIKE
                ' @LogDescription", matching any description containing that text. A string with
                ' no wildcard behaves as an exact match.
                If TypeOf (spParam.Value) Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any value that is not a String, including numbers, dates, Nothing and
                    ' DBNull, falls through to equality. A DBNull value compares as "= NULL",
                    ' which matches no row under SQL Server's default ANSI_NULLS setting.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dsData As New clsDsxErrorLogging
                    daData.Fill(dsData, "xErrorLogging")
                    Return dsData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message names GetRecord, so the text alone does not tell this variant apart from
            ' the other GetRecord overloads.
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetRecord: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataRow(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction
            ) As clsDbxErrorLogging.clsDrxErrorLogging

        ' Stays Nothing unless the query returns at least one row, so callers must test the result
        ' for Nothing.
        Dim drData As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try
            ' There is no WHERE or ORDER BY here, so the row handed back is whichever one the
            ' server yields first.
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            ' The transaction is attached so the read joins the caller's pending transaction. Pass
            ' the transaction the connection is enrolled in, or Nothing when it has none.
            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)


                Using daData As New SqlDataAdapter(cmdData)
                    Using dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                        daData.Fill(dtData)
                        ' Only the first row is kept even when several match. It is cast to the
                        ' typed row class of the typed table that was filled.
                        If dtData.Rows.Count > 0 Then drData = CType(dtData.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

            Return drData

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataRow: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filter overload returning one row: the WHERE is built exactly as in GetRecord with
    ''' parameters, and only the first matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataRow(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drData As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Using dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                        daData.Fill(dtData)
                        ' Several matching rows still yield just the first. With no parameters the
                        ' whole table is read and its first row returned.
                        If dtData.Rows.Count > 0 Then drData = CType(dtData.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

            Return drData

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataRow: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Single-row form of the LIKE search: string values use LIKE and all other values use
    ''' equality, joined with AND, and the first match or Nothing is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drData As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Using dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                        daData.Fill(dtData)
                        ' With a pattern such as "%disk%" many rows may match, and all but the
                        ' first are discarded.
                        If dtData.Rows.Count > 0 Then drData = CType(dtData.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

            Return drData

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message names GetDataRow, as it does for the plain filter overload.
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataRow: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the row for one LogId, or Nothing when no row has that key, running inside the
    ''' supplied transaction.
    ''' </summary>
    Friend Shared Function GetDataRow(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal lngLogId As Long
            ) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drData As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging] " &
                    "WHERE [LogId] = @LogId"
            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Bound as bigint from the Long argument, the same as in the GetRecord key
                ' overload.
                cmdData.Parameters.AddWithValue("@LogId", lngLogId)


                Using daData As New SqlDataAdapter(cmdData)
                    Using dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                        daData.Fill(dtData)
                        If dtData.Rows.Count > 0 Then drData = CType(dtData.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

            Return drData

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataRow: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in a new typed DataTable, reading inside the supplied
    ''' transaction.
    ''' </summary>
    Friend Shared Function GetDataTable(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"
            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)


                Using daData As New SqlDataAdapter(cmdData)
                    ' The table is created outside any Using block, so it survives the return and
                    ' the caller owns it.
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Whole-table read ordered by a caller-supplied expression that is concatenated into the SQL
    ''' text, which is why it is checked first.
    ''' </summary>
    Friend Shared Function GetDataTableSort(
            ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            ' Only letters, digits, underscore, square brackets, whitespace, commas and dots are
            ' allowed. "[LogDate] DESC, LogId" passes; anything containing a quote, semicolon,
            ' parenthesis or dash is rejected before any SQL is built.
            If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The check is skipped for Nothing or an empty string, which leaves the statement
            ' ending in a bare "ORDER BY". SQL Server rejects that, and the error reaches the
            ' caller wrapped by the Catch.
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging] " &
                    "ORDER BY " & strOrderBy
            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)


                Using daData As New SqlDataAdapter(cmdData)
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filtered table read with equality conditions joined by AND. An empty parameter list returns
    ''' every row.
    ''' </summary>
    Friend Shared Function GetDataTable(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filter plus sort: the WHERE is built first because SQL requires ORDER BY to follow it.
    ''' </summary>
    Friend Shared Function GetDataTableSort(
            ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' The sort expression is validated only after the WHERE list has been built. A bad '@'
            ' name is therefore reported before a bad sort expression.
            If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' As in the unfiltered sort overload, Nothing or an empty string skips the check, and
            ' the resulting bare ORDER BY makes the query fail.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Table form of the LIKE search, returning every matching row rather than only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' LIKE search with ordering. It combines the string-versus-other test of GetDataTableLike with
    ''' the validated ORDER BY of GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(
            ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams As SqlParameter()
            ) As clsDbxErrorLogging.clsDtxErrorLogging
        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String =
                    "SELECT " &
                        "[LogId], " &
                        "[LogDescription], " &
                        "[LogDate], " &
                        "[UserID] " &
                    "FROM [xErrorLogging]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @LogDescription = "err%" with @UserID = 7 gives "WHERE
                ' [LogDescription] LIKE @LogDescription AND [UserID] = @UserID".
                If TypeOf (spParam.Value) Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The ORDER BY is appended after the WHERE, so "LogDate DESC" sorts only the rows that
            ' survived the filter.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdData.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdData)
                    Dim dtData As New clsDbxErrorLogging.clsDtxErrorLogging
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' All four table variants report GetDataTable in their message, so the InnerException
            ' carries the detail needed to tell which query failed.
            Throw New ApplicationException(
                    "clsDbxErrorLogging.GetDataTable: Error retrieving data from table """ &
                    "xErrorLogging" & """: " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
