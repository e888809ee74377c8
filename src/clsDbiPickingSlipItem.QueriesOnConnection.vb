' Reads rows of the iPickingSlipItem table over a caller-supplied SqlConnection into this class's
' typed row, table and dataset objects. Every method builds a SELECT of the same five columns. It
' may then add a WHERE, either built from SqlParameter names or a fixed PickingSlipItemID test,
' and may append caller text after ORDER BY. A SqlDataAdapter then fills a new
' clsDtiPickingSlipItem or clsDsiPickingSlipItem. The methods share no state, and each creates and
' disposes its own command and adapter. Any failure other than a thread abort is rethrown as an
' ApplicationException naming the table, with the original as its inner exception.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPickingSlipItem


    'CoMMon FuncTions: Functions here either don't change much from table to table and only need to change tablename
    '                   or are identifued by the interface (Like GetDataRow / GetDataTable using DataSet)
    '                   They are an extension of the DBI object
    '*************************************************************************************************************************
    '    Name:  GetDataRowLike
    '
    'Purpose:  In dbi: gets the first record matching the parameters (LIKE for strings)
    '
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Returns the first row of the filtered result, or Nothing when no row matches. Because
        ' the SELECT has no ORDER BY, the server decides which matching row comes first.
        Dim aspParam As SqlParameter
        Dim strSelect As String
        ' Holds one condition per parameter, in the order the parameters were passed, for joining
        ' into the WHERE below.
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbTable As clsDtiPickingSlipItem
        Dim drwRow As clsDriPickingSlipItem = Nothing

        Try
            ' The same column list appears in every SELECT in this file, so adding or renaming a
            ' column means changing each of them.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            ' Each parameter name is also the column name, so '@ItemID' becomes '[ItemID]'. String
            ' values use LIKE so callers can pass wildcards: @PickingSlipItemNote = 'box%' gives
            ' [PickingSlipItemNote] LIKE @PickingSlipItemNote. Any other value, including Nothing
            ' and DBNull, takes the = branch.
            For Each aspParam In aspParams
                ' A name without the leading '@' throws here. Because this line is inside the
                ' outer Try, the caller receives it wrapped in a second ApplicationException.
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                If TypeOf aspParam.Value Is String Then
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            ' Clauses are ANDed, so two parameters give WHERE [a] = @a AND [b] LIKE @b. With no
            ' parameters no WHERE is added, every row is read, and the first row of the whole
            ' table is returned.
            If aryClauses.Count > 0 Then
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                ' The same parameter objects are attached to the command, so their names must
                ' match the placeholders written into the WHERE text above.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    Try
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards. An already open connection is left open, so its lifetime
                        ' stays with the caller.
                        sdaAdapter.Fill(dtbTable)
                        If dtbTable.Rows.Count > 0 Then
                            ' The cast relies on clsDtiPickingSlipItem creating
                            ' clsDriPickingSlipItem rows. Any other row type would raise
                            ' InvalidCastException, which the outer Catch wraps.
                            drwRow = DirectCast(dtbTable.Rows(0), clsDriPickingSlipItem)
                        End If
                    Finally
                        If Not dtbTable Is Nothing Then
                            dtbTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so it does not show up as
            ' a data error.
            Throw
        Catch scException As Exception
            ' The original exception is kept as InnerException, so details such as a SqlException
            ' for an unknown column name remain available to the caller.
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        ' drwRow is still Nothing here when the filled table had no rows.
        GetDataRowLike = drwRow
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngPickingSlipItemID As Long) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Looks up rows by PickingSlipItemID alone and returns the first match or Nothing. The
        ' WHERE text is fixed, so unlike the parameter-array versions no name checking is needed.
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbTable As clsDtiPickingSlipItem
        Dim drwRow As clsDriPickingSlipItem = Nothing


        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]" & _
                        " WHERE [PickingSlipItemID] = @PickingSlipItemID"
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    Try
                        sdaAdapter.Fill(dtbTable)
                        If dtbTable.Rows.Count > 0 Then
                            drwRow = DirectCast(dtbTable.Rows(0), clsDriPickingSlipItem)
                        End If
                    Finally
                        If Not dtbTable Is Nothing Then
                            dtbTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataRow = drwRow
    End Function


    '*************************************************************************************************************************
    '    Name:  GetDataTable
    '
    'Purpose:  In dbi: gets a data table filled with all records
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection _
                    ) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        ' Reads every row, unfiltered, into a new typed table that the caller owns. Nothing in
        ' this method disposes the table it returns.
        Dim dtbTable As clsDtiPickingSlipItem
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    ' When iPickingSlipItem has no rows, an empty table is returned rather than
                    ' Nothing.
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTable = dtbTable
    End Function


    '*************************************************************************************************************************
    '    Name:  GetDataTableSort
    '
    'Purpose:  In dbi: gets a data table filled with all records, sorted
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                    ByVal scConnection As SqlConnection _
                    ) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        ' strOrderBy is pasted into the SQL text as is, so it must be a complete ORDER BY list
        ' such as '[ItemID] DESC, [PickingSlipItemID]'. A blank value leaves a bare ORDER BY,
        ' which the server rejects, and that surfaces as an ApplicationException.
        Dim dtbTable As clsDtiPickingSlipItem
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]" & _
                        " ORDER BY " & strOrderBy
            ' Creating the command does not run the query. A syntax error in strOrderBy only
            ' appears when Fill executes it.
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTableSort = dtbTable
    End Function
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        Dim dtbTable As clsDtiPickingSlipItem
        Dim aspParam As SqlParameter
        Dim strSelect As String
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Here '@ItemID' becomes [ItemID] = @ItemID. Trim removes '@' from both ends of
                ' the name, not only the front.
                aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' With no parameters there is no WHERE, so this overload returns the same rows as the
            ' one-argument GetDataTable.
            If aryClauses.Count > 0 Then
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTable = dtbTable
    End Function
    ''' <summary>
    ''' Uses the equality filter of the parameter-array GetDataTable, then orders the result by the
    ''' caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        Dim dtbTable As clsDtiPickingSlipItem
        Dim aspParam As SqlParameter
        Dim strSelect As String
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            If aryClauses.Count > 0 Then
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            ' In T-SQL, ORDER BY must follow WHERE, so it is appended only after the clauses have
            ' been joined in. strOrderBy follows the same rules as in GetDataTableSort.
            strSelect = strSelect + " ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTableSort = dtbTable
    End Function
    ''' <summary>
    ''' Filters like GetDataRowLike, with LIKE for strings and = otherwise, but returns every
    ''' matching row in a table rather than only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        Dim dtbTable As clsDtiPickingSlipItem
        Dim aspParam As SqlParameter
        Dim strSelect As String
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' A string value with no wildcard characters behaves like equality under LIKE,
                ' except that %, _ and [ inside the value act as pattern characters.
                If TypeOf aspParam.Value Is String Then
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If aryClauses.Count > 0 Then
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTableLike = dtbTable
    End Function
    ''' <summary>
    ''' Applies the LIKE/= filter of GetDataTableLike, then orders the matching rows by the
    ''' caller-supplied ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        Dim dtbTable As clsDtiPickingSlipItem
        Dim aspParam As SqlParameter
        Dim strSelect As String
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                If TypeOf aspParam.Value Is String Then
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If aryClauses.Count > 0 Then
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            ' With no parameters the statement becomes SELECT ... FROM [iPickingSlipItem] ORDER BY
            ' strOrderBy, which returns the same rows as the two-argument GetDataTableSort.
            strSelect = strSelect + " ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTableLikeSort = dtbTable
    End Function
    '*************************************************************************************************************************
    '    Name:  GetDataTable
    '
    'Purpose:  In dbi: gets a data table filled with the record matching the given id
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngPickingSlipItemID As Long) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        ' Returns the rows whose PickingSlipItemID equals the given id as a table rather than a
        ' single row. A missing id gives an empty table instead of the Nothing that GetDataRow
        ' returns.
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbTable As clsDtiPickingSlipItem

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]" & _
                        " WHERE [PickingSlipItemID] = @PickingSlipItemID"
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                ' This name must match the @PickingSlipItemID placeholder in the SELECT text
                ' above.
                scCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTable = dtbTable
    End Function
    '*************************************************************************************************************************
    '    Name:  GetDataTableSort
    '
    'Purpose: gets a data table filled with all records filtered and sorted based upon parameters
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                    ByVal lngPickingSlipItemID As Long) As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        ' Uses the same id filter as the id overload of GetDataTable, with ORDER BY appended. The
        ' ordering only has an effect when more than one row carries that id.
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbTable As clsDtiPickingSlipItem

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]" & _
                        " WHERE [PickingSlipItemID] = @PickingSlipItemID" & _
                        " ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                ' Strings are concatenated into the SQL only through strOrderBy; the id itself
                ' travels as a bigint parameter.
                scCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtbTable = New clsDtiPickingSlipItem()
                    sdaAdapter.Fill(dtbTable)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataTableSort = dtbTable
    End Function

    '*************************************************************************************************************************
    '    Name:  GetDataSet
    '
    'Purpose: gets back complete dataset for iPickingSlipItem
    '
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection _
                    ) As clsDsiPickingSlipItem
        ' Fills a new typed dataset rather than a bare table. The table name passed to Fill
        ' decides which table inside the dataset receives the rows.
        Dim dstTable As clsDsiPickingSlipItem
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dstTable = New clsDsiPickingSlipItem()
                    ' Passing 'iPickingSlipItem' loads the rows into the dataset table with that
                    ' name, and the adapter creates the table if the dataset has none by that
                    ' name.
                    sdaAdapter.Fill(dstTable, "iPickingSlipItem")
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataSet = dstTable
    End Function

    '*************************************************************************************************************************
    '    Name:  GetDataSetSort
    '
    'Purpose: gets back complete dataset for iPickingSlipItem sorted
    '
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                    ByVal scConnection As SqlConnection _
                    ) As clsDsiPickingSlipItem
        ' Reads all rows, unfiltered, in the caller's order into a new dataset. strOrderBy follows
        ' the same rules as in GetDataTableSort.
        Dim dstTable As clsDsiPickingSlipItem
        Dim strSelect As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]" & _
                        " ORDER BY " & strOrderBy
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dstTable = New clsDsiPickingSlipItem()
                    sdaAdapter.Fill(dstTable, "iPickingSlipItem")
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        GetDataSetSort = dstTable
    End Function

    ''' <summary>
    ''' Builds an equality filter from parameter names, as the parameter-array GetDataTable does,
    ''' and loads the result into the iPickingSlipItem table of a new dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
        Dim dstTable As clsDsiPickingSlipItem
        Dim aspParam As SqlParameter
        Dim strSelect As String
        Dim aryClauses As New List(Of String)
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty]" & _
                        " FROM [iPickingSlipItem]"
            For Each aspParam In aspParams
                ' The name check runs before any SQL is sent, so a bad name fails without the
                ' connection being used.
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                aryClauses.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            If aryClauses.Count > 0 Then
                ' Multiple parameters are ANDed. For example, @PickingSlipID = 7 and @ItemID = 3
                ' give WHERE [PickingSlipID] = @PickingSlipID AND [ItemID] = @ItemID.
                strSelect += " WHERE " & Join(aryClauses.ToArray, " AND ")
            End If
            scCommand = New SqlCommand(strSelect, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    dstTable = New clsDsiPickingSlipItem()
                    sdaAdapter.Fill(dstTable, "iPickingSlipItem")
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch scException As System.Threading.ThreadAbortException
            Throw
        Catch scException As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: " & _
                                           "Error retrieving data from table ""iPickingSlipItem"": " & _
                                           scException.Message, scException)
        End Try
        ' The dataset is returned undisposed, and the caller owns it.
        GetDataSet = dstTable
    End Function

End Class
