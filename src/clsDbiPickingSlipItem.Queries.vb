' Reads rows of the iPickingSlipItem table into typed row, table and dataset objects for the rest
' of the program. Every query method builds one SELECT of the same five columns, opens its own
' connection from ApplicationVariables.gConnectionString, fills a new typed table or dataset
' through a SqlDataAdapter and disposes the connection before it returns. Filters come either from
' the fixed PickingSlipItemID key or from caller-supplied SqlParameters whose names, without the
' '@', become column names; the Like variants compare string values with LIKE instead of equality.
' Any caller-given sort order passes through CheckOrderBy before it is appended to the statement.
' Errors other than a thread abort reach the caller as an ApplicationException that keeps the
' original error as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

''' <summary>
''' Gets data from the <c>iPickingSlipItem</c> table.
''' </summary>
Partial Friend NotInheritable Class clsDbiPickingSlipItem


    ' Query methods


#Region " Query Methods "

    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <param name="aspParams">The <c>params</c> SqlParameter(s) used to search for matching rows.</param>
    ''' <returns>Returns a filled <c>clsDriPickingSlipItem</c> typed datarow.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriPickingSlipItem

        ' Stays Nothing when no row matches, so callers must test the result for Nothing before
        ' reading any of its fields.
        Dim driTable As clsDriPickingSlipItem = Nothing

        Try
            Dim strSelect As String
            Dim alsWhere As New List(Of String)



            ' The WHERE clause is appended below only when at least one parameter is given; with
            ' an empty parameter array the whole table is read and the first row returned.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Each parameter's name doubles as the column name, so "@ItemID" filters the ItemID
            ' column; a name without the leading '@' is rejected here, before any connection is
            ' opened.
            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' String values get LIKE so callers can put % or _ wildcards in the value itself;
                ' every other value type, including numbers, gets an exact equality test.
                If TypeOf pspParam.Value Is String Then
                    ' Trim strips the '@' characters from both ends of the name, so with @ItemID =
                    ' 5 and @PickingSlipItemNote = "%urgent%" the clause becomes "[ItemID] =
                    ' @ItemID AND [PickingSlipItemNote] LIKE @PickingSlipItemNote".
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pspParam.ParameterName)
                Else
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pspParam.ParameterName)
                End If

            Next

            ' Conditions are joined with AND, so a row must satisfy every supplied parameter to be
            ' returned.
            If alsWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            ' The Using block disposes, and therefore closes, the connection even when Open, Fill
            ' or the cast throws, so no connection is left open on failure.
            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    ' The same parameter objects used to build the text are attached here, so the
                    ' values are sent as parameters rather than pasted into the SQL.
                    Command.Parameters.AddRange(aspParams)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        Using DataTable As New clsDtiPickingSlipItem
                            DataAdapter.Fill(DataTable)
                            ' The query has no ORDER BY, so when several rows match, the row at
                            ' index 0 is simply the first one the server returned.
                            If DataTable.Rows.Count > 0 Then
                                driTable = CType(DataTable.Rows(0), clsDriPickingSlipItem)
                            End If
                        End Using
                    End Using
                End Using

                Connection.Close()
            End Using


        Catch pEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it keeps its own type instead of being
            ' wrapped like every other error below.
            Throw

        Catch pEx As System.Exception
            ' Wrapping keeps the original exception as InnerException, so callers catching
            ' ApplicationException can still inspect the underlying SQL or parameter error.
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try
        ' Reached only when no exception escaped, giving either the first matching row or Nothing.
        Return driTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with the row retrieved by the specified <c>Primary Key</c> field(s).
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDriPickingSlipItem</c> typed datarow.</returns>
    Friend Shared Function GetDataRow(ByVal lngPickingSlipItemID As Int64) As clsDriPickingSlipItem

        ' Nothing is returned when no row has the given key, which callers can use as a not-found
        ' test.
        Dim driTable As clsDriPickingSlipItem = Nothing

        Try
            Dim strSelect As String

            ' The key is the only filter, so at most the first row with this PickingSlipItemID is
            ' returned.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem] WHERE [PickingSlipItemID] = @PickingSlipItemID"

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    ' AddWithValue infers the SQL type from the Int64 argument, so the key is sent
                    ' as a bigint parameter.
                    Command.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        Using DataTable As New clsDtiPickingSlipItem
                            DataAdapter.Fill(DataTable)
                            ' An empty result leaves driTable as Nothing rather than raising an
                            ' error.
                            If DataTable.Rows.Count > 0 Then
                                driTable = CType(DataTable.Rows(0), clsDriPickingSlipItem)
                            End If
                        End Using
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        ' Either the row found or Nothing when the key does not exist.
        Return driTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with all rows in the table.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTable() As clsDtiPickingSlipItem

        ' Assigned only inside the Using block; if anything fails before that, the Catch rethrows,
        ' so the Return below never sees an unassigned table.
        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        ' The table is created after the command and adapter exist, so a failure
                        ' to connect leaves no half-built table to return.
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        ' Holds every row of the table, or an empty typed table when the table has no rows.
        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with all rows in the table.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String

            ' CheckOrderBy runs while the statement is being built, so an invalid sort order
            ' throws before any connection is opened and reaches the caller wrapped in
            ' ApplicationException.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem] ORDER BY " & CheckOrderBy(strOrderBy)

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        ' Rows arrive in the order given by the validated ORDER BY text.
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <param name="aspParams">The <c>params</c> SqlParameter(s) used to search for matching rows.</param>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String
            Dim alsWhere As New List(Of String)

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Unlike the Like variants, every parameter here, strings included, becomes an exact
            ' equality test, so a value such as "%urgent%" only matches that literal text.
            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The column name comes from the parameter name minus its '@', so @PickingSlipID =
                ' 7 produces "[PickingSlipID] = @PickingSlipID".
                alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pspParam.ParameterName)
            Next

            ' With no parameters the statement has no WHERE clause and every row is returned.
            If alsWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    ' The parameters are attached after the text is complete; their names must
                    ' match the placeholders built above, which holds because both come from the
                    ' same ParameterName.
                    Command.Parameters.AddRange(aspParams)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <param name="aspParams">The <c>params</c> SqlParameter(s) used to search for matching rows.</param>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String
            Dim alsWhere As New List(Of String)

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pspParam.ParameterName)
            Next

            If alsWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause in the SQL text, so it is appended only after
            ' the filter has been added.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Command.Parameters.AddRange(aspParams)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <param name="aspParams">The <c>params</c> SqlParameter(s) used to search for matching rows.</param>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String
            Dim alsWhere As New List(Of String)

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' Same choice as in GetDataRowLike: string values use LIKE with any wildcards the
                ' caller supplied, and all other values use equality.
                If TypeOf pspParam.Value Is String Then
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pspParam.ParameterName)
                Else
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pspParam.ParameterName)
                End If
            Next

            ' With an empty parameter array the result is the full table, identical to calling the
            ' parameterless GetDataTable.
            If alsWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Command.Parameters.AddRange(aspParams)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <param name="aspParams">The <c>params</c> SqlParameter(s) used to search for matching rows.</param>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String
            Dim alsWhere As New List(Of String)

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                If TypeOf pspParam.Value Is String Then
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & pspParam.ParameterName)
                Else
                    alsWhere.Add("[" & pspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & pspParam.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            ' The sort order is validated and appended after the filter, giving for example "...
            ' WHERE [ItemID] = @ItemID ORDER BY PickingSlipItemQty DESC".
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Command.Parameters.AddRange(aspParams)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTable(ByVal lngPickingSlipItemID As Int64) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String

            ' Same key lookup as GetDataRow, but the result stays in a typed table, which holds
            ' one row or is empty instead of being Nothing.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem] WHERE [PickingSlipItemID] = @PickingSlipItemID"

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Command.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a datatable with rows that match the search criteria.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDtiPickingSlipItem</c> typed datatable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngPickingSlipItemID As Int64) As clsDtiPickingSlipItem

        Dim dtiTable As clsDtiPickingSlipItem

        Try
            Dim strSelect As String

            ' Sorting a key lookup only matters when more than one row shares the key; the sort
            ' order is still checked by CheckOrderBy even then.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem] WHERE [PickingSlipItemID] = @PickingSlipItemID ORDER BY " & CheckOrderBy(strOrderBy)

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Command.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dtiTable = New clsDtiPickingSlipItem
                        DataAdapter.Fill(dtiTable)
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dtiTable

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a dataset with all rows in the table.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDsiPickingSlipItem</c> typed dataset.</returns>
    Friend Shared Function GetDataSet() As clsDsiPickingSlipItem

        ' The dataset is created inside the Using block, so the Return below is reached only after
        ' it has been assigned and filled.
        Dim dsiDataSet As clsDsiPickingSlipItem

        Try
            Dim strSelect As String

            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dsiDataSet = New clsDsiPickingSlipItem
                        ' Fill targets the table named iPickingSlipItem in the typed dataset, so
                        ' the rows land in that named table; Fill creates a table with that name
                        ' if the dataset does not already define one.
                        DataAdapter.Fill(dsiDataSet, "iPickingSlipItem")
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dsiDataSet

    End Function


    ''' <summary>
    ''' Creates a connection, command, and dataadapter, then fills a dataset with all rows in the table.
    ''' </summary>
    ''' <returns>Returns a filled <c>clsDsiPickingSlipItem</c> typed dataset.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiPickingSlipItem

        Dim dsiDataSet As clsDsiPickingSlipItem

        Try
            Dim strSelect As String

            ' The checked sort order is appended directly after the table name, as there is no
            ' filter in this query.
            strSelect = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem] ORDER BY " & CheckOrderBy(strOrderBy)

            Using Connection As New SqlConnection(ApplicationVariables.gConnectionString)
                Connection.Open()

                Using Command As New SqlCommand(strSelect, Connection)
                    Using DataAdapter As New SqlDataAdapter(Command)
                        dsiDataSet = New clsDsiPickingSlipItem
                        DataAdapter.Fill(dsiDataSet, "iPickingSlipItem")
                    End Using
                End Using

                Connection.Close()
            End Using

        Catch pEx As System.Threading.ThreadAbortException
            Throw

        Catch pEx As System.Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & pEx.Message, pEx)

        End Try

        Return dsiDataSet

    End Function


    ''' <summary>
    ''' Makes sure that a sort order names only columns of the table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <returns>Returns the checked sort order unchanged.</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' Only these five column names are allowed in a sort order; they are the same columns
        ' every SELECT in this class reads.
        Dim astrColumns() As String = {"PickingSlipItemID", "PickingSlipID", "ItemID", "PickingSlipItemNote", "PickingSlipItemQty"}
        Dim astrDirections() As String = {"ASC", "DESC"}

        ' Nothing is treated as an empty string, which splits into one empty term and is therefore
        ' rejected, so a sort order is always required.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Spaces and tabs separate a column from its direction; other whitespace, such as a
            ' line break, is not a separator and makes the term fail the checks below.
            Dim astrWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term passes only as one column name, optionally in brackets, followed by an
            ' optional ASC or DESC, compared without regard to case; so "itemid desc,
            ' [PickingSlipItemQty]" passes, while "ItemID,," (an empty term) or "ItemID; DROP" (an
            ' unknown first word) throws.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 _
                OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrWords.Length = 2 AndAlso Not astrDirections.Contains(astrWords(1), StringComparer.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The text is returned exactly as given, brackets and case included, because it has only
        ' been checked and never rebuilt.
        Return strOrderBy

    End Function


#End Region


End Class
