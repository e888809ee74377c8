' Reads rows of the [iTransfer] table (TransferID, InventoryItemTrackingID, TransferQty) through
' ADO.NET and returns them as a filled clsDsiTransfer, a clsDtiTransfer table, or the first
' clsDriTransfer row. Every query method builds a SELECT over those same three columns. It may
' then add a WHERE clause built from the names of the caller's SqlParameters, joined with AND (the
' Like variants use LIKE for string values), and, in the Sort variants, an ORDER BY that
' CheckOrderBy has accepted; a SqlDataAdapter then fills the result. The GetRecord methods run on
' the bare connection, while the GetDataRow and GetDataTable methods also enlist the command in
' the supplied transaction. Each query method rethrows a ThreadAbortException as it is and wraps
' any other failure in an ApplicationException that names the table and keeps the original as
' InnerException.
Partial Friend NotInheritable Class clsDbiTransfer

    ''' <summary>
    ''' Fills a new clsDsiTransfer with the rows whose TransferID equals lngTransferID; when none
    ''' match, the table is left empty rather than the result being Nothing. The command carries no
    ''' transaction, so if scConnection has an open local transaction SqlClient refuses to run it;
    ''' the GetDataRow overload that takes a transaction covers that case.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngTransferID As Int64) As clsDsiTransfer
        Try
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] WHERE [TransferID] = @TransferID"
            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                With cmdSelect.Parameters
                    ' AddWithValue infers the SQL type from the Int64 argument, so the value is
                    ' sent as bigint.
                    .AddWithValue("@TransferID", lngTransferID)
                End With ' cmdSelect.Parameters

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecord = New clsDsiTransfer
                    ' Fill opens scConnection itself when it is closed and closes it again
                    ' afterwards; a connection that was already open is left open.
                    adSelect.Fill(GetRecord, "iTransfer")

                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            ' A thread abort is rethrown untouched so that it is not buried inside the
            ' ApplicationException wrapper below.
            Throw
        Catch Ex As Exception
            ' Any other failure, such as a SQL error, is wrapped with the table name, and the
            ' original exception is kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                ' All names are checked before any SQL is built, so one bad name stops the whole
                ' call; its ApplicationException is caught and wrapped again by the outer catch.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim strips '@' from both ends of the name, leaving the bare column name
                    ' that is bracketed on the left of the comparison while the full name stays as
                    ' the placeholder.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' SqlClient.SqlParameter

            ' WHERE is added only when there is at least one condition, because an empty join
            ' would leave a dangling WHERE and invalid SQL.
            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' Each placeholder in the WHERE text is bound here to the parameter object whose
                ' name produced it.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecord = New clsDsiTransfer
                    ' Rows land in the dataset table named iTransfer, which Fill creates if the
                    ' dataset does not already hold one.
                    adSelect.Fill(GetRecord, "iTransfer")

                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the filtered GetRecord, except that string-valued parameters are compared with
    ''' LIKE. The caller therefore writes any % or _ wildcards into the value itself: a value of
    ''' 'AB%' matches entries starting with AB, while a value without wildcards behaves like
    ''' equality.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Only a value whose runtime type is String gets LIKE; numbers, dates, and a
                    ' Nothing or DBNull value fall through to the = form.
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecordLike = New clsDsiTransfer
                    adSelect.Fill(GetRecordLike, "iTransfer")

                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty, because the
    ''' function result is never assigned in that case. With no ORDER BY, the server decides which
    ''' row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriTransfer
        Try
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
            ' stTransaction must be the transaction currently open on scConnection, or Nothing
            ' when none is open; otherwise SqlClient rejects the command when it executes.
            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtDataTable As New clsDtiTransfer
                        adSelect.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' DirectCast relies on clsDtiTransfer creating its rows as
                            ' clsDriTransfer; any other row type raises an InvalidCastException,
                            ' which the catch below wraps.
                            GetDataRow = DirectCast(dtDataTable.Rows(0), clsDriTransfer)
                        End If
                    End Using ' dtDataTable
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same equality WHERE as the filtered GetRecord, but inside the transaction, and
    ''' returns only the first matching row, or Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtDataTable As New clsDtiTransfer
                        ' Every matching row is loaded into the table even though only the first
                        ' is handed back.
                        adSelect.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtDataTable.Rows(0), clsDriTransfer)
                        End If
                    End Using ' dtDataTable
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Like the filtered GetDataRow, but string values use LIKE, so a pattern that matches several
    ''' rows still yields only the first one the server returns.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtDataTable As New clsDtiTransfer
                        adSelect.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            GetDataRowLike = DirectCast(dtDataTable.Rows(0), clsDriTransfer)
                        End If
                    End Using ' dtDataTable
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Keyed lookup inside the transaction; returns Nothing when no row has this TransferID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngTransferID As Int64) As clsDriTransfer
        Try
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] WHERE [TransferID] = @TransferID"
            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                With cmdSelect.Parameters
                    .AddWithValue("@TransferID", lngTransferID)
                End With ' cmdSelect.Parameters

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtDataTable As New clsDtiTransfer
                        adSelect.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtDataTable.Rows(0), clsDriTransfer)
                        End If
                    End Using ' dtDataTable
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in a new clsDtiTransfer, which stays empty, not Nothing, when
    ''' the table has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                 ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiTransfer
        Try
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTable = New clsDtiTransfer
                    ' The row count that Fill returns is ignored; the filled table is the result.
                    adSelect.Fill(GetDataTable)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                               ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiTransfer
        Try
            ' strOrderBy goes into the SQL text unchanged once CheckOrderBy accepts it, e.g.
            ' "TransferQty DESC, TransferID". A rejected expression throws before any command is
            ' created, and the catch wraps it like any other error.
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableSort = New clsDtiTransfer
                    adSelect.Fill(GetDataTableSort)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-filtered table inside the transaction; an empty parameter list returns the whole
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                 ByVal stTransaction As SqlClient.SqlTransaction, _
                                 ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTable = New clsDtiTransfer
                    adSelect.Fill(GetDataTable)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                 ByVal stTransaction As SqlClient.SqlTransaction, _
                                 ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended only after the optional WHERE, because SQL requires that order;
            ' an expression CheckOrderBy rejects surfaces as a wrapped ApplicationException.
            strSelectCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableSort = New clsDtiTransfer
                    adSelect.Fill(GetDataTableSort)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row matching the filters, using LIKE for string values and = for the rest, in
    ''' whatever order the server produces.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                 ByVal stTransaction As SqlClient.SqlTransaction, _
                                 ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableLike = New clsDtiTransfer
                    adSelect.Fill(GetDataTableLike)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataTableLike with the vetted ORDER BY of
    ''' GetDataTableSort, adding the sort after the filter.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                               ByVal stTransaction As SqlClient.SqlTransaction, _
                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer
        Try
            Dim asWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSelectCmd As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next ' SqlClient.SqlParameter

            If asWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If
            strSelectCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableLikeSort = New clsDtiTransfer
                    adSelect.Fill(GetDataTableLikeSort)
                End Using ' adSelect
            End Using ' cmdSelect
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & Ex.Message, Ex)
        End Try
    End Function

    ' Accepts only known columns of [iTransfer], each optionally followed by ASC or DESC.
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The names are compared case-insensitively, so 'transferqty' passes, yet the caller's own
        ' spelling is what reaches the SQL.
        Dim asColumns() As String = {"TransferID", "InventoryItemTrackingID", "TransferQty"}
        ' Terms are split on commas, so an empty string or a trailing comma yields a term with no
        ' parts, which fails the length test and throws.
        For Each strTerm As String In Split(strOrderBy, ",")
            ' Spaces and tabs separate the column from its direction, and RemoveEmptyEntries
            ' absorbs repeated or leading blanks; for example " [TransferID]  DESC" gives the two
            ' parts [TransferID] and DESC.
            Dim asParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim blnValid As Boolean = asParts.Length = 1 OrElse _
                (asParts.Length = 2 AndAlso (String.Equals(asParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                                             String.Equals(asParts(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            If blnValid Then
                ' Enclosing brackets are removed before the lookup, so [TransferID] and TransferID
                ' are both accepted.
                blnValid = asColumns.Contains(asParts(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase)
            End If
            If Not blnValid Then
                ' The message quotes the whole expression, not only the term that failed.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        ' The input is returned as given rather than rebuilt from the parsed parts.
        Return strOrderBy
    End Function

End Class
