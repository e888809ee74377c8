' Reads rows of the iInventoryCheckIn table into typed DataTable or DataSet objects and deletes
' rows by InventoryCheckInID, using parameterised SqlCommands that all share the same eight-column
' SELECT list. The readers run on a connection and transaction the caller supplies, so they can
' see uncommitted work inside that transaction. The variants differ only in how the WHERE clause
' is built and whether an ORDER BY is added. The WHERE clause is either a single ID, one equality
' test per SqlParameter, or LIKE for string-valued parameters, and the ORDER BY text comes from
' CheckOrderBy. Each method rethrows ThreadAbortException unchanged and wraps any other failure in
' an ApplicationException that names the table and keeps the original as the inner exception.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryCheckIn

    #Region "Methods for Retrieving Data from iInventoryCheckIn"


    ''' <summary>
    ''' Fetches the rows whose InventoryCheckInID equals the given ID into a new
    ''' clsDtiInventoryCheckIn table. A missing ID gives an empty table, not an error. stTransaction
    ''' must belong to scConnection, or be Nothing when the connection has no pending transaction,
    ''' because SqlCommand rejects a mismatched pair when it runs.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryCheckInID As Long _
        ) As clsDtiInventoryCheckIn

        Try

            ' The column list is repeated verbatim in every reader, so adding or renaming a column
            ' means editing each SELECT string in this file.
            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long, so the ID is sent as bigint
                ' rather than spliced into the SQL text.
                scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dtt As New clsDtiInventoryCheckIn
                    ' Fill opens scConnection itself if it is closed and closes it again
                    ' afterwards. If the connection is already open, it is left open for the
                    ' caller.
                    sdaDataAdapter.Fill(dtt)
                    ' Returning from inside the Using blocks still disposes the adapter and the
                    ' command before control leaves the method.
                    Return dtt

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            ' Rethrown as is so a thread abort keeps its own type instead of being wrapped like
            ' the ordinary errors below.
            Throw

        Catch eX As Exception

            ' The inner exception keeps the original SqlException, and its message is also
            ' appended here, so callers can inspect either one.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Same query as GetDataTable, with an ORDER BY added after the ID filter.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryCheckInID As Long _
        ) As clsDtiInventoryCheckIn

        Try

            ' The ORDER BY text is whatever CheckOrderBy returns for strOrderBy, concatenated into
            ' the SQL rather than passed as a parameter, because SQL Server does not accept a
            ' parameter as a sort column. Any change to how sort text is accepted belongs in
            ' CheckOrderBy.
            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dtt As New clsDtiInventoryCheckIn
                    sdaDataAdapter.Fill(dtt)
                    Return dtt

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Loads every row of iInventoryCheckIn, with no filter, into a new clsDsiInventoryCheckIn.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
        ) As clsDsiInventoryCheckIn

        Try

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    ' Filling by the table name "iInventoryCheckIn" places the rows in the dataset
                    ' table of that name. If the typed dataset defines it, its column schema is
                    ' used.
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Loads the whole table like the unfiltered GetDataSet, sorted by the CheckOrderBy result.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
        ) As clsDsiInventoryCheckIn

        Try

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            ' Collects the individual column tests before they are joined into a single WHERE
            ' clause.
            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            ' With no parameters the loop does nothing, and the method returns the whole table
            ' like the unfiltered overload.
            For Each sqmParam In aspParams
                ' The leading '@' is required because the same name is used both as the
                ' placeholder in the SQL and, without the '@', as the column name.
                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                ' Only word characters may follow the '@', so the text placed between the square
                ' brackets below cannot contain ']', spaces or other SQL.
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)
                ' Trim("@"c) strips '@' from both ends. After the regex check, only the leading
                ' one can be present, so @JobID becomes [JobID].
                astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
            Next

            ' The WHERE keyword is added only when at least one test exists, since an empty WHERE
            ' clause would be invalid SQL.
            If astrWhere.Count > 0 Then

                ' The tests are ANDed, so a row must match every parameter. Two parameters with
                ' the same name would give two tests on one column plus a duplicate placeholder.
                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's SqlParameter objects are attached to this command directly, not
                ' copied. Their values and types are sent exactly as the caller configured them.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Combines the per-parameter equality filter of GetDataSet with an ORDER BY from CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            For Each sqmParam In aspParams
                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)
                astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
            Next

            If astrWhere.Count > 0 Then

                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            ' The ORDER BY must follow the optional WHERE clause, so it is appended only after the
            ' filter has been added.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function


    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            For Each sqmParam In aspParams
                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)
                ' Only a value whose runtime type is String switches to LIKE. A Nothing or DBNull
                ' value is not a String and falls through to '=', which matches no rows in SQL
                ' because NULL never compares equal.
                If TypeOf sqmParam.Value Is String Then
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] LIKE " & sqmParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep an exact equality test even
                    ' in the LIKE variants.
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
                End If
            Next

            If astrWhere.Count > 0 Then

                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' The LIKE filter of GetDataSetLike with an ORDER BY from CheckOrderBy appended after it.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            For Each sqmParam In aspParams

                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)

                ' Same rule as GetDataSetLike: LIKE for String values, '=' for everything else.
                If TypeOf sqmParam.Value Is String Then
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] LIKE " & sqmParam.ParameterName)
                Else
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
                End If

            Next

            If astrWhere.Count > 0 Then

                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            ' The sort is appended whether or not a WHERE clause was built, so it works on both
            ' filtered and unfiltered queries.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Same ID query as GetDataTable, but the result lands in the dataset's iInventoryCheckIn table
    ''' instead of a standalone DataTable.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryCheckInID As Long _
        ) As clsDsiInventoryCheckIn

        Try

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Returns a dataset holding the rows with the given InventoryCheckInID. This is the same query
    ''' and result shape as the ID overload of GetDataSet, and a missing ID yields an empty table.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryCheckInID As Long _
        ) As clsDsiInventoryCheckIn

        Try

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' Equality-filtered lookup identical in SQL to the parameter GetDataSet. It differs only in
    ''' the method name in its error message, and it returns every matching row, not just one.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            For Each sqmParam In aspParams
                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)
                astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
            Next

            If astrWhere.Count > 0 Then

                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    ''' <summary>
    ''' LIKE-filtered lookup with the same rules as GetDataSetLike: string values use LIKE, and
    ''' other values use '='.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter() _
        ) As clsDsiInventoryCheckIn

        Try

            Dim astrWhere As New List(Of String)
            Dim sqmParam As SqlParameter

            Dim strSql As String = _
                "SELECT [InventoryCheckInID], " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryCheckInDate], " & _
                "[InventoryCheckInNote], " & _
                "[InventoryCheckInQuantity], " & _
                "[InventoryCheckInUsername], " & _
                "[JobID], " & _
                "[InventoryCheckInFrom] " & _
                "FROM [iInventoryCheckIn]"

            For Each sqmParam In aspParams
                If Not sqmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqmParam.ParameterName)
                If Not Regex.IsMatch(sqmParam.ParameterName, "^@\w+$") Then Throw New ApplicationException("Invalid parameter name. Parameter: " & sqmParam.ParameterName)
                ' A string value without wildcards still goes through LIKE and behaves like an
                ' equality match, apart from how trailing spaces and the LIKE pattern characters
                ' are handled.
                If TypeOf sqmParam.Value Is String Then
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] LIKE " & sqmParam.ParameterName)
                Else
                    astrWhere.Add("[" & sqmParam.ParameterName.Trim("@"c) & "] = " & sqmParam.ParameterName)
                End If
            Next

            If astrWhere.Count > 0 Then

                strSql &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            End If

            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)

                    Dim dst As New clsDsiInventoryCheckIn
                    sdaDataAdapter.Fill(dst, "iInventoryCheckIn")
                    Return dst

                End Using
            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Function

    #End Region

    #Region "Methods for Deleting Data from iInventoryCheckIn"

    ''' <summary>
    ''' Deletes the row with the given ID on a connection of its own, built from
    ''' ApplicationVariables.gConnectionString. The delete runs and commits on its own, outside any
    ''' transaction the caller may hold.
    ''' </summary>
    Friend Shared Sub Delete( _
        ByVal lngInventoryCheckInID As Long _
        )

        Try

            Dim strSql As String = _
                "DELETE FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"
            ' The connection is created and disposed here, so nothing outlives the call and the
            ' caller needs no open connection.
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                    ' The affected-row count is discarded, so deleting an ID that does not exist
                    ' completes without error.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()

            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.Delete: Error deleting data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes on the caller's connection, which must already be open because this overload never
    ''' opens it. No transaction is assigned to the command, so it can only be used while the
    ''' connection has no pending local transaction. Otherwise SqlCommand refuses to execute.
    ''' </summary>
    Friend Shared Sub Delete( _
        ByVal scConnection As SqlConnection, _
        ByVal lngInventoryCheckInID As Long _
        )

        Try

            Dim strSql As String = _
                "DELETE FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"
            Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' As with the other overload, zero matching rows is not treated as a failure. The
                ' connection stays open and remains owned by the caller.
                scCommand.ExecuteNonQuery()

            End Using

        Catch eX As System.Threading.ThreadAbortException

            Throw

        Catch eX As Exception

            Throw New System.ApplicationException("clsDbiInventoryCheckIn.Delete: Error deleting data from table ""iInventoryCheckIn"": " & eX.Message, eX)

        End Try

    End Sub

    #End Region

End Class
