' Builds and runs parameterized SELECT queries against the iInventoryItemTracking table and
' returns the results as a typed dataset, a typed data table or a single typed row. Every query
' reads the same eight columns. Optional filters come from SqlParameter objects: each name, minus
' its '@', is used as the column name, and the conditions are joined with AND. The "Like" variants
' switch to LIKE for string values, and the Sort variants append caller-supplied ORDER BY text
' after any WHERE clause. All methods except GetRecordLike take a SqlTransaction so they can run
' inside the caller's open transaction, and each wraps failures other than a thread abort in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryItemTracking

#Region "Public Shared Methods"


#Region "Get Record(s)"

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a <c>clsDsiInventoryItemTracking</c> instance containing the records from
    ''' the <c>iInventoryItemTracking</c> table that match the parameters provided, if any,
    ''' with the LIKE operator for string values.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryItemTracking
        ' No transaction is accepted here, so the command runs bare on scConnection. If that
        ' connection has a pending local transaction, SqlClient refuses to execute the command,
        ' and the resulting InvalidOperationException is wrapped by the catch below.
        Try
            ' Each filter parameter adds one condition to this list. The conditions are joined
            ' with AND, so a row must satisfy all of them to be returned.
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                ' The parameter name does double duty: with '@' it is the placeholder in the SQL
                ' text, and without it it is the column name. Parameters must therefore be named
                ' exactly after a selected column. Trim removes '@' from both ends of the name.
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only String values get LIKE, and the caller puts any wildcards in the value
                ' itself. For example, "SN12%" matches every serial number starting with SN12,
                ' while a value with no wildcard behaves like an exact match. Numbers, dates and
                ' DBNull values fall through to '='.
                If (TypeOf spParam.Value Is String) Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Worked example with @SerialNumber = "SN12%" and @InventoryID = 42: the SQL becomes
            ' "... FROM [iInventoryItemTracking] WHERE [SerialNumber] LIKE @SerialNumber AND
            ' [InventoryID] = @InventoryID". With no parameters, no WHERE is added and every row
            ' is read.
            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' Fill opens the connection itself if it is closed and closes it again afterwards. A
            ' connection that is already open is left open, which is what lets the transaction
            ' overloads work.
            Using scmCommand As New SqlCommand(strSelect, scConnection)
                ' The caller's own parameter objects are attached to this command. An SqlParameter
                ' can belong to only one parameter collection at a time, so pass new parameter
                ' objects on each call instead of reusing ones handed in before.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The dataset is created only after the command is built, so any failure
                    ' before or during Fill reaches the caller as the wrapped exception, never as
                    ' a partly filled result.
                    GetRecordLike = New clsDsiInventoryItemTracking
                    ' Rows go into the dataset table named iInventoryItemTracking, which the
                    ' adapter adds if the dataset lacks a table of that name.
                    sdaAdapter.Fill(GetRecordLike, "iInventoryItemTracking")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped here, including the missing-'@' ApplicationException
            ' thrown above, which ends up as the inner exception of a second ApplicationException.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDriInventoryItemTracking</c>.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction) As clsDriInventoryItemTracking
        ' Reads the whole table with neither WHERE nor ORDER BY and keeps only the first row the
        ' server returns. Which row that is therefore cannot be predicted.
        Try
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' A typed table is filled so that Rows(0) is already a
                    ' clsDriInventoryItemTracking and the DirectCast below succeeds.
                    Using dtiTable As New clsDtiInventoryItemTracking
                        sdaAdapter.Fill(dtiTable)

                        ' When the table is empty the assignment is skipped, and the function
                        ' returns Nothing, so callers must check for it.
                        If (dtiTable.Rows.Count > 0) Then _
                         GetDataRow = DirectCast(dtiTable.Rows(0), clsDriInventoryItemTracking)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            ' Wraps any failure in an ApplicationException, with the original kept as the inner
            ' exception.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves and returns data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDriInventoryItemTracking</c> using the WHERE clause provided, if any.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryItemTracking
        ' Same filter building as the Like methods, but every condition uses '='. String values
        ' must therefore match exactly, and a value containing '%' is compared literally rather
        ' than as a wildcard.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter becomes "[Column] = @Column". Duplicate names are not merged, so
                ' each one produces its own condition.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters there is no WHERE clause, and the method behaves like the
            ' parameterless GetDataRow.
            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' stTransaction must belong to scConnection, or be Nothing when no transaction is
            ' pending on it. SqlClient rejects a command whose transaction does not match the
            ' connection's pending one.
            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiInventoryItemTracking
                        sdaAdapter.Fill(dtiTable)

                        ' If several rows match, only the first one returned is kept, and without
                        ' ORDER BY that choice is not fixed. No match returns Nothing.
                        If (dtiTable.Rows.Count > 0) Then _
                         GetDataRow = DirectCast(dtiTable.Rows(0), clsDriInventoryItemTracking)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves and returns data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDriInventoryItemTracking</c> using the WHERE clause provided, if any, with
    ''' the LIKE operator instead of equals.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryItemTracking
        ' Single-row counterpart of GetDataTableLike: string parameters are matched with LIKE,
        ' everything else with '='.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The type test reads spParam.Value, so a string column filtered with DBNull uses
                ' '=' rather than LIKE.
                If (TypeOf spParam.Value Is String) Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Example: a single parameter @LotID = "L-%" gives "WHERE [LotID] LIKE @LotID".
            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiInventoryItemTracking
                        sdaAdapter.Fill(dtiTable)

                        ' Only the first matching row is returned, and Nothing is returned when no
                        ' row matches.
                        If (dtiTable.Rows.Count > 0) Then _
                         GetDataRowLike = DirectCast(dtiTable.Rows(0), clsDriInventoryItemTracking)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            ' Wraps any failure in an ApplicationException that keeps the original as its inner
            ' exception.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a specific record based on primary key.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngInventoryItemTrackingID As Long) As clsDriInventoryItemTracking
        ' Key lookup: the SQL text is fixed and only the ID value travels as a parameter.
        Try
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long argument, so the ID is sent as
                ' bigint.
                scmCommand.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiInventoryItemTracking
                        sdaAdapter.Fill(dtiTable)

                        ' No record with that ID leaves the result as Nothing; otherwise the first
                        ' returned row is cast to the typed row.
                        If (dtiTable.Rows.Count > 0) Then _
                         GetDataRow = DirectCast(dtiTable.Rows(0), clsDriInventoryItemTracking)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c>.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction) As clsDtiInventoryItemTracking
        ' Reads every row in the table. On success a table is always returned, and it is empty
        ' when there are no rows, never Nothing.
        Try
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' A new typed table is created on each call, so callers get their own copy of
                    ' the rows.
                    GetDataTable = New clsDtiInventoryItemTracking
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            ' Wraps any failure in an ApplicationException with the original kept as the inner
            ' exception.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c>, sorted using the ORDER BY clause provided.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction) As clsDtiInventoryItemTracking
        ' strOrderBy is placed verbatim into the SQL, so it must be a valid ORDER BY list such as
        ' "[DateCode] DESC, [LotID]". An empty string leaves "ORDER BY " with nothing after it,
        ' which fails and is wrapped below. strOrderBy comes first because in the overloads that
        ' also take filters, the ParamArray must be the last parameter.
        Try
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The typed table is filled in the order the ORDER BY clause gives.
                    GetDataTableSort = New clsDtiInventoryItemTracking
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c> using the WHERE clause provided, if any.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' Returns every row that equals all of the given parameter values, or the whole table when
        ' none are given.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Builds "[Column] = @Column" from each parameter name; the values themselves are
                ' never placed in the SQL text.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                ' The same parameter objects whose names built the WHERE text are attached here,
                ' so each placeholder has a matching value.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTable = New clsDtiInventoryItemTracking
                    ' No matching rows yields an empty table rather than Nothing.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c> using the WHERE clause provided, if any, sorted
    ''' using the ORDER BY clause provided.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' Combines equality filtering with caller-supplied ordering.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The WHERE clause is added first because SQL requires WHERE to come before ORDER BY.
            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' ORDER BY is appended even when there are no filters, so strOrderBy is always
            ' required here.
            strSelect &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableSort = New clsDtiInventoryItemTracking
                    ' Example: strOrderBy "[Quantity] DESC" with @InventoryID = 7 returns all
                    ' tracking rows for inventory 7, largest quantity first.
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c> using the WHERE clause provided, if any, with
    ''' the LIKE operator instead of equals.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' Table counterpart of GetDataRowLike: it returns every matching row, not just the first.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice between LIKE and '=' is made separately for each parameter, so one
                ' call can mix pattern and exact conditions.
                If (TypeOf spParam.Value Is String) Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Conditions are joined with AND; a row must match every pattern and every exact
            ' value.
            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableLike = New clsDtiInventoryItemTracking
                    ' No matches yields an empty table.
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data from the <c>iInventoryItemTracking</c> table as a
    ''' <c>clsDtiInventoryItemTracking</c> using the WHERE clause provided, if any, with
    ''' the LIKE operator instead of equals.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' Adds ORDER BY to the LIKE filtering of GetDataTableLike; strOrderBy has the same
        ' verbatim requirement as in GetDataTableSort.
        Try
            Dim lstrWhere As New List(Of String)
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values use LIKE with caller-supplied wildcards, and other values use '='.
                If (TypeOf spParam.Value Is String) Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstrWhere.Count > 0) Then strSelect &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' Appended after the optional WHERE clause, as SQL requires. An empty strOrderBy makes
            ' the statement invalid.
            strSelect &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableLikeSort = New clsDtiInventoryItemTracking
                    ' Rows come back in the requested order.
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a specific record based on primary key.
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngInventoryItemTrackingID As Long) As clsDtiInventoryItemTracking
        ' Key lookup that returns a table instead of a row. The table holds the rows whose ID
        ' matches, and is empty rather than Nothing when none do.
        Try
            Dim strSelect As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using scmCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                ' The ID is bound as a bigint parameter inferred from the Long argument.
                scmCommand.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTable = New clsDtiInventoryItemTracking
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' No error, thrown with Response.End
            Throw
        Catch ex As Exception
            ' Wraps any failure in an ApplicationException that keeps the original as its inner
            ' exception.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error " & _
             "retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#End Region

End Class
