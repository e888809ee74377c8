' Reads rows of the iItemTracking table over a caller-supplied SqlConnection and returns them as a
' single typed row, a typed table or a typed data set. Every query selects the same six columns.
' The methods differ in two ways: the WHERE clause, built from a single ID or from the names of
' the caller's SqlParameter objects, and an optional ORDER BY that must first pass CheckOrderBy.
' Each method creates and disposes its own command and adapter, so the only shared state is the
' read-only list of sortable columns. Failures other than thread aborts come back as an
' ApplicationException that wraps the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemTracking

#Region "DataReaders"

    ''' <summary>
    ''' Column names allowed in a sort clause, matching the six columns every query selects.
    ''' CheckOrderBy compares against these ignoring case, so a column added to the SELECT lists
    ''' must also be added here to be sortable.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns As String() = {"ItemTrackingID", "ItemTrackingSerialNumber", "PalletID", "LotID", "IsInInventory", "InventoryID"}

    ''' <summary>
    ''' Validates a caller-supplied sort clause, which is appended verbatim after ORDER BY because
    ''' it cannot be sent as a parameter. Each comma-separated term must be one listed column, with
    ''' or without square brackets, optionally followed by ASC or DESC; otherwise an
    ''' ApplicationException quoting the whole clause is thrown. For example "PalletID DESC,
    ''' [LotID]" passes, while "PalletID DESC NULLS" (three words) and "PalletID," (an empty second
    ''' term) are rejected. The input is returned exactly as given, not normalized.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing or an empty string is returned as is, without any of the checks below.
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with empty entries removed lets a term carry extra
            ' whitespace, so "  LotID   ASC " yields just the two words LotID and ASC.
            Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If astrWords.Length = 0 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            ' Leading [ and trailing ] are stripped so bracketed and bare names compare the same
            ' against the allowed list.
            Dim strColumn As String = astrWords(0).TrimStart("["c).TrimEnd("]"c)
            If Not Array.Exists(astrOrderByColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' The second word, when present, may only be a direction keyword, in any letter case.
            If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next ' strTerm
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns the first row matching all given parameters, or Nothing when none match. Each
    ''' parameter name, minus its @, is taken as the column to filter on. String values are compared
    ''' with LIKE, so the caller supplies any % or _ wildcards, and other values with =. With no
    ''' parameters the query has no WHERE clause and the first row the server returns is used.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDriItemTracking
        Dim driItemTracking As clsDriItemTracking = Nothing
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                ' A name without the leading @ would give a column reference that does not match
                ' its placeholder, so it is rejected before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' Trim removes @ from both ends, so "@ItemTrackingSerialNumber" holding "AB%"
                    ' becomes "[ItemTrackingSerialNumber] LIKE @ItemTrackingSerialNumber".
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as numbers and booleans get an exact match, e.g.
                    ' "@PalletID" holding 7 becomes "[PalletID] = @PalletID".
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' spParam
            ' Conditions are joined with AND, so every parameter must match; two parameters give
            ' "... WHERE [PalletID] = @PalletID AND [LotID] = @LotID".
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' The caller's own parameter objects are attached here, supplying the values for
                ' the placeholders written into the WHERE clause above.
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Using dtiItemTracking As New clsDtiItemTracking
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards; a connection that was already open is left open.
                        sdaAdapter.Fill(dtiItemTracking)
                        ' Only the first row is returned even when more match. The cast relies on
                        ' clsDtiItemTracking creating its rows as clsDriItemTracking.
                        If dtiItemTracking.Rows.Count > 0 Then Return DirectCast(dtiItemTracking.Rows(0), clsDriItemTracking)
                    End Using ' dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so they are not wrapped in the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Any other failure, including the missing-@ check above, is wrapped with the table
            ' name and the original message, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
        ' Reached only when the query returned no rows, so the result is Nothing.
        Return driItemTracking
    End Function
    ''' <summary>
    ''' Looks up rows by ItemTrackingID through a single parameter and returns the first one, or
    ''' Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemTrackingID As Long) As clsDriItemTracking
        Dim driItemTracking As clsDriItemTracking = Nothing
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long value, which maps to bigint.
                sdaCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Using dtiItemTracking As New clsDtiItemTracking
                        sdaAdapter.Fill(dtiItemTracking)
                        If dtiItemTracking.Rows.Count > 0 Then Return DirectCast(dtiItemTracking.Rows(0), clsDriItemTracking)
                    End Using ' dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
        Return driItemTracking
    End Function
    ''' <summary>
    ''' Returns every row of the table, unfiltered and in whatever order the server produces, as a
    ''' new typed table handed to the caller.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiItemTracking
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    ' The table is returned from inside the Using blocks. The command and adapter
                    ' are still disposed on the way out, but the table is not, since it is not in
                    ' a Using.
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Reads the whole table the same way as GetDataTable but applies the checked sort; strOrderBy
    ''' "LotID, ItemTrackingID DESC" gives "... FROM [iItemTracking] ORDER BY LotID, ItemTrackingID
    ''' DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection) As clsDtiItemTracking
        Try
            ' CheckOrderBy runs while the SQL text is built, so an invalid clause throws before
            ' any command is created and reaches the caller wrapped by the Catch below.
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next ' spParam
            ' With no parameters the WHERE clause is left off and the whole table is returned.
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the equality filter of the GetDataTable overload above with a checked sort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                             ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next ' spParam
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            ' The sort is appended last so that it follows any WHERE clause built above, as SQL
            ' requires.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataRowLike but returns every matching row in a new typed table instead of
    ''' only the first; an empty table, not Nothing, means no match.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only values whose runtime type is String take LIKE; a parameter whose Value is
                ' Nothing or DBNull is not a String and gets =.
                If TypeOf spParam.Value Is String Then
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' spParam
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next ' spParam
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows with the given ID as a table, empty when the ID is absent, for callers that
    ''' need a table rather than a single row.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal lngItemTrackingID As Long) As clsDtiItemTracking
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters by ID like the overload above, then applies the checked sort after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal lngItemTrackingID As Long) As clsDtiItemTracking
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dtiItemTracking As New clsDtiItemTracking
                    sdaAdapter.Fill(dtiItemTracking)
                    Return dtiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row inside a new typed data set. Fill targets the table named "iItemTracking",
    ''' so the rows land in that table when the data set defines it, and in a newly created table of
    ''' that name otherwise.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemTracking
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dsiItemTracking As New clsDsiItemTracking
                    sdaAdapter.Fill(dsiItemTracking, "iItemTracking")
                    Return dsiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Reads the whole table into a data set, ordered by the checked clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemTracking
        Try
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dsiItemTracking As New clsDsiItemTracking
                    sdaAdapter.Fill(dsiItemTracking, "iItemTracking")
                    Return dsiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Reads into a data set with an equality filter, building the WHERE clause from parameter
    ''' names exactly as the matching GetDataTable overload does.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next ' spParam
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dsiItemTracking As New clsDsiItemTracking
                    sdaAdapter.Fill(dsiItemTracking, "iItemTracking")
                    Return dsiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the equality filter and a checked sort, and fills the "iItemTracking" table of a new
    ''' data set.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiItemTracking
        Try
            Dim aqsBindValues As New List(Of String)
            Dim strSql As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aqsBindValues.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next ' spParam
            If aqsBindValues.Count > 0 Then strSql &= " WHERE " & Join(aqsBindValues.ToArray(), " AND ")
            ' CheckOrderBy is evaluated after every parameter name has been checked, so a missing
            ' @ is reported before a bad sort clause.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sdaCommand As New SqlClient.SqlCommand(strSql, scConnection)
                sdaCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sdaCommand)
                    Dim dsiItemTracking As New clsDsiItemTracking
                    sdaAdapter.Fill(dsiItemTracking, "iItemTracking")
                    Return dsiItemTracking
                End Using ' sdaAdapter
            End Using ' sdaCommand
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function
#End Region

End Class
