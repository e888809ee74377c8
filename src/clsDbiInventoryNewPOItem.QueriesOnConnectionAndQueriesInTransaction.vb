' Reads rows of the iInventoryNewPOItem table over a SqlConnection supplied by the caller. It
' returns them either as a filled typed dataset (clsDsiInventoryNewPOItem) or as a single typed
' row (clsDriInventoryNewPOItem). Every method selects the same six columns. The overloads differ
' in how the WHERE clause is formed (none, an integer ID, or one criterion per SqlParameter whose
' name without its '@' serves as the column name) and in whether a caller's ORDER BY text is
' appended. Only the GetDataRow overloads run inside a SqlTransaction, and each method rethrows
' thread aborts as they are while wrapping any other failure in an ApplicationException that keeps
' the original as InnerException.
#Region " Auto Generated "

Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports OpenNETCF.Desktop.Communication

Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryNewPOItem


#Region " Methods (12) "

    ' Friend Methods (12) 
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryNewPOItem

        Try

            ' No WHERE clause, so the whole table is read. strOrderBy is appended as raw SQL and
            ' must be a valid ORDER BY list such as "[NewPONo], [NewPOItemNo] DESC". An empty
            ' string leaves "ORDER BY" with nothing after it, and the server rejects that when the
            ' query runs.
            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem] " & _
            "ORDER BY " & strOrderBy

            ' The connection need not be open. SqlDataAdapter.Fill opens a closed connection for
            ' the call and closes it again, and it leaves an already open connection open.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    ' Rows are loaded under the table name "iInventoryNewPOItem", which is the
                    ' name callers use to reach them in the returned dataset.
                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    ' Returning inside the Using blocks still disposes the command and adapter.
                    ' The dataset is not disposed and passes to the caller.
                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' This handler must stay ahead of the general Exception handler, which would otherwise
            ' catch the abort and wrap it.
            Throw

        Catch exError As Exception

            ' Connection, SQL and conversion errors all come out as one ApplicationException type.
            ' The table name is in the message and the original exception is kept for its details.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' When no parameters are passed, aspParams is an empty array, so no WHERE clause is added and
    ''' every row is returned.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            ' Each parameter doubles as a filter: its name minus the '@' must be an exact column
            ' name, and all filters are joined with AND.
            For Each spParam As SqlParameter In aspParams

                ' The name is used both as the placeholder and, after trimming, as the column.
                ' Without the '@' the SQL text would hold a bare identifier, so such a name is
                ' rejected before any query is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                ' For a parameter named "@NewPONo" this adds "[NewPONo] = @NewPONo". Trim removes
                ' '@' characters only from the two ends of the name.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' Two parameters @NewPONo and @NewPOItemNo give " WHERE [NewPONo] = @NewPONo AND
            ' [NewPOItemNo] = @NewPOItemNo".
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The caller's own SqlParameter objects are added here, and they stay in this
                ' command's collection. ADO.NET lets a SqlParameter belong to only one collection,
                ' so passing the same instances to a later query raises an error.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Uses the same parameter filter as the ParamArray GetDataSet, with the caller's ordering
    ''' added.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' WHERE must come before ORDER BY in SQL, so the criteria are appended first.
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            ' With @NewPONo and strOrderBy "[NewPOItemNo]", the text ends "... WHERE [NewPONo] =
            ' @NewPONo ORDER BY [NewPOItemNo]".
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Like the ParamArray GetDataSet, except that string-valued parameters are matched with LIKE.
    ''' Any wildcards must be in the parameter value itself, for example "PO1%".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                ' The choice rests on the runtime type of Value. A String gives LIKE, and anything
                ' else (numbers, dates, DBNull, Nothing) gives =. "ab%" on
                ' @InventoryNewPOItemUserName matches names starting with "ab", while 5 on
                ' @NewPONo compares exactly.
                If TypeOf (spParam.Value) Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' String and non-string criteria can be mixed. All of them are still joined with AND.
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Applies the same LIKE/= criteria as GetDataSetLike, then appends strOrderBy as raw SQL.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                If TypeOf (spParam.Value) Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            ' Ordering is appended after the optional WHERE clause. With no parameters, the whole
            ' table is sorted.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Filters on InventoryNewPOItemID only. If no row has that value, the table in the returned
    ''' dataset is empty rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem

        Try

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem] " & _
            "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' AddWithValue infers an Int parameter type from the Integer argument, so no type
                ' is given explicitly.
                scCommand.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As System.Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving " & _
            "data from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Runs the ID query of the GetDataSet overload above, with strOrderBy added after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem

        Try

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem] " & _
            "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID" & _
            " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' A fresh dataset is created on every call, so results from separate calls
                    ' never share rows.
                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As System.Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving " & _
            "data from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Runs the same ID query as the GetDataSet overload. It also returns a whole dataset, which
    ''' may hold zero or several rows, so the caller must check the row count itself.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem

        Try

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem] " & _
            "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As System.Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving " & _
            "data from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Builds its criteria exactly as the ParamArray GetDataSet does. Only the method name in the
    ''' error text differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The '@' check has already run for every parameter, so the names added here match
                ' the placeholders in strSQL.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Uses the LIKE/= rule of GetDataSetLike, and the table in the returned dataset may hold any
    ''' number of rows.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewPOItem

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                ' A String value containing no wildcard still goes through LIKE, which then
                ' behaves like an equality test.
                If TypeOf (spParam.Value) Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiDataSet As New clsDsiInventoryNewPOItem

                    sdaAdapter.Fill(dsiDataSet, "iInventoryNewPOItem")

                    Return dsiDataSet

                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Returns only the first row of the unfiltered table, or Nothing when the table is empty.
    ''' There is no ORDER BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriInventoryNewPOItem

        ' Starts as Nothing so an empty result returns Nothing instead of raising an error.
        Dim driDataRow As clsDriInventoryNewPOItem = Nothing

        Try

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            ' The transaction goes on the command because SqlCommand fails to execute on a
            ' connection with a pending local transaction unless that transaction is set. Nothing
            ' is accepted when none is pending.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' The typed table is filled directly, without a dataset. The returned row
                    ' keeps its Table reference after this Using ends, because disposing a
                    ' DataTable does not remove its rows.
                    Using dtiTable As New clsDtiInventoryNewPOItem

                        sdaAdapter.Fill(dtiTable)

                        ' Only row 0 is taken, and any further rows read are dropped.
                        If dtiTable.Rows.Count > 0 Then driDataRow = CType(dtiTable.Rows(0), clsDriInventoryNewPOItem)

                    End Using

                End Using

            End Using

            ' The return comes after the Using blocks, so the command, adapter and table are all
            ' disposed before the row reaches the caller.
            Return driDataRow

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Filters by parameters as the ParamArray GetDataSet does and returns the first match. Because
    ''' the command runs inside the caller's transaction, it can read rows that transaction has
    ''' changed but not yet committed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewPOItem

        Dim driDataRow As clsDriInventoryNewPOItem = Nothing

        Try

            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], " & _
            "[InventoryNewPOItemUserName], [InventoryNewPOItemQty], " & _
            "[NewPONo], [NewPOItemNo] " & _
            "FROM [iInventoryNewPOItem]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                End If

                ' Plain equality is used here, with no LIKE variant: a string "PO%" is compared
                ' literally.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Using dtiTable As New clsDtiInventoryNewPOItem

                        sdaAdapter.Fill(dtiTable)

                        ' Nothing is returned when no row matches. When several rows match, the
                        ' first one the server sends back wins.
                        If dtiTable.Rows.Count > 0 Then driDataRow = CType(dtiTable.Rows(0), clsDriInventoryNewPOItem)

                    End Using

                End Using

            End Using

            Return driDataRow

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exError As Exception

            ' Wrapping keeps the original exception as InnerException, so a transaction error can
            ' still be told apart from a SQL error.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data " & _
            "from table ""iInventoryNewPOItem"": " & _
            exError.Message, exError)

        End Try

    End Function

#End Region

End Class
#End Region
