' Reads rows of the iInventoryReceive table through ADO.NET, always selecting the same nine
' columns and returning a whole dataset, a typed table, or the first row of such a table. Filtered
' variants turn each supplied SqlParameter into a WHERE condition on the column that shares its
' name without the leading "@", joined with AND. The "Like" variants switch string-valued
' conditions to LIKE. The GetRecord functions open and close their own connection from
' ApplicationVariables.gConnectionString, while the GetDataRow and GetDataTable functions run on
' the connection the caller passes in. Sort variants pass the caller's order text through
' BuildOrderByClause, which accepts only names listed in astrSortColumns, and any failure other
' than a thread abort is rethrown as an ApplicationException that names the function and keeps the
' original as inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryReceive

#Region " Standard Selection Functions "

    ''' <summary>
    ''' Returns a new dataset filled from iInventoryReceive, with one equality condition per
    ''' parameter; with no parameters every row of the table is returned.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            ' Each parameter name doubles as the column name, so "@InventoryReceivePONumber"
            ' becomes "[InventoryReceivePONumber] = @InventoryReceivePONumber"; the name must
            ' therefore match a column of the table or the server rejects the statement.
            For Each spParam In aspParams
                ' Checked before anything runs, so a bad name fails the whole call without
                ' touching the database; the ApplicationException thrown here is caught below and
                ' wrapped again.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes "@" characters at both ends of the name, not only the first one.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Two parameters give " WHERE [InventoryReceiveSupplier] = @InventoryReceiveSupplier
            ' AND [InventoryItemTrackingID] = @InventoryItemTrackingID"; conditions are always
            ' combined with AND, so OR cannot be expressed through this method.
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' The connection is created and owned here, so the caller needs no open connection,
            ' and the Using block disposes it even when Fill throws.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    ' The caller's parameter objects are attached to this command; a SqlParameter
                    ' can belong to only one parameter collection at a time, so callers should
                    ' build fresh parameters for each call rather than reuse ones already added to
                    ' another command.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        'return value
                        GetRecord = New clsDsiInventoryReceive

                        ' Fill with a source table name puts the rows in the dataset's table named
                        ' "iInventoryReceive", adding that table if the dataset does not already
                        ' have it.
                        sdaAdapter.Fill(GetRecord, "iInventoryReceive")

                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped and hidden inside an
            ' ApplicationException by the general handler below.
            Throw

        Catch ex As Exception
            ' The underlying message is copied into the new message, and the original exception is
            ' kept as InnerException for the full detail.
            Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Same as GetRecord except that string-valued parameters compare with LIKE, so the caller
    ''' supplies any wildcards in the value itself, for example "PO12%" to match every PO number
    ''' starting with PO12.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test looks at the .NET type of Value, not at the parameter's SqlDbType, so a
                ' parameter declared as a text type but holding DBNull.Value or a non-string value
                ' still compares with "=".
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values such as numbers and dates keep exact equality; a
                    ' DBNull.Value here yields "= NULL", which matches no rows under the default
                    ' ANSI_NULLS ON setting.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With @InventoryReceiveSupplier = "Ac%" and @InventoryItemTrackingID = 7 the clause
            ' becomes " WHERE [InventoryReceiveSupplier] LIKE @InventoryReceiveSupplier AND
            ' [InventoryItemTrackingID] = @InventoryItemTrackingID".
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        'return value
                        GetRecordLike = New clsDsiInventoryReceive

                        sdaAdapter.Fill(GetRecordLike, "iInventoryReceive")

                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns the first row of the unfiltered table on the caller's connection, or Nothing when
    ''' the table is empty; with no ORDER BY the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriInventoryReceive

        'initialize return value
        GetDataRow = Nothing

        Try
            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"


            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryReceive
                        ' SqlDataAdapter.Fill opens the connection if it is closed and closes it
                        ' again afterwards, but leaves an already open connection open, so callers
                        ' may pass either state.
                        sdaAdapter.Fill(dtTable)

                        ' Only Rows(0) is kept; any further rows are read and discarded, so the
                        ' query fetches the whole result even though one row is returned.
                        If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using


            'Catch errors
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns the first row matching all parameter equalities on the caller's connection, or
    ''' Nothing when none match; with no parameters it behaves like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryReceive

        'initialize return value
        GetDataRow = Nothing

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryReceive
                        sdaAdapter.Fill(dtTable)

                        ' When several rows match, which one is first depends on the server's
                        ' order, since no ORDER BY is added.
                        If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using


            'Catch errors
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Like the filtered GetDataRow but string values use LIKE, so a pattern such as "%" can match
    ''' many rows, of which only the first is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryReceive

        'initialize return value
        GetDataRowLike = Nothing

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryReceive
                        sdaAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then GetDataRowLike = dtTable.Rows(0)
                    End Using
                End Using
            End Using


            'Catch errors
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Looks up one row by its InventoryReceiveID; a Nothing result means no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                     ByVal lngInventoryReceiveID As Long) As clsDriInventoryReceive

        'initialize return value
        GetDataRow = Nothing

        Try
            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive] " & _
                                        "WHERE [InventoryReceiveID] = @InventoryReceiveID"


            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, giving bigint.
                scCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryReceive
                        sdaAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using


            'Catch errors
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns a new typed table holding every row of iInventoryReceive, read on the caller's
    ''' connection in server order.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiInventoryReceive

        Try

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"


            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'return value
                    GetDataTable = New clsDtiInventoryReceive

                    ' The table is created before Fill, so an empty table rather than Nothing
                    ' comes back when there are no rows.
                    sdaAdapter.Fill(GetDataTable)

                End Using
            End Using


        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns all rows ordered by strOrderBy, a comma-separated list of column names, each
    ''' optionally followed by ASC or DESC.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiInventoryReceive

        Try

            ' Built before the SQL text, so an invalid sort expression throws before any command
            ' is created; that exception is wrapped by the handler below just like a database
            ' error.
            Dim strOrderByClause As String = BuildOrderByClause(strOrderBy)

            ' BuildOrderByClause returns bracketed canonical column names and direction keywords
            ' only, so the appended ORDER BY text is always drawn from the fixed column list.
            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive] " & _
                                        "ORDER BY " & strOrderByClause

            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'return value
                    GetDataTableSort = New clsDtiInventoryReceive

                    sdaAdapter.Fill(GetDataTableSort)

                End Using
            End Using


        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Filtered table read: every row meeting all parameter equalities, or an empty table when none
    ''' do.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryReceive

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' No parameters leaves the statement without WHERE, so the result is the whole table.
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'return value
                    GetDataTable = New clsDtiInventoryReceive

                    sdaAdapter.Fill(GetDataTable)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Combines the equality filter with ordering; strOrderBy comes first here, before the
    ''' connection, unlike the filter-only overloads.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryReceive

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' ORDER BY must follow WHERE in T-SQL, so it is appended only after the filter clause.
            ' Example: "InventoryReceiveDate DESC" with @InventoryItemTrackingID gives "... WHERE
            ' [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY [InventoryReceiveDate]
            ' DESC".
            strSelect &= " ORDER BY " & BuildOrderByClause(strOrderBy)

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'return value
                    GetDataTableSort = New clsDtiInventoryReceive

                    sdaAdapter.Fill(GetDataTableSort)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Table version of the Like search: string parameters use LIKE, others use "=", all joined
    ''' with AND.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryReceive

        Try

            Dim lstWhere As New List(Of String)

            Dim strSelect As String = "SELECT [InventoryReceiveID], " & _
                                        "[InventoryReceiveDate], " & _
                                        "[InventoryReceiveUserName], " & _
                                        "[InventoryItemTrackingID], " & _
                                        "[InventoryReceiveQuantity], " & _
                                        "[InventoryReceivePONumber], " & _
                                        "[InventoryReceiveSupplier], " & _
                                        "[InventoryReceiveCustomer], " & _
                                        "[InventoryReceiveNote] " & _
                                        "FROM [iInventoryReceive]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A string without wildcards still works under LIKE and then acts like equality,
                ' except that characters such as "_" and "[" are read by LIKE as pattern syntax.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'return value
                    GetDataTableLike = New clsDtiInventoryReceive

                    sdaAdapter.Fill(GetDataTableLike)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' The only column names BuildOrderByClause accepts; they mirror the nine selected columns, so
    ''' a column added to the SELECT lists must also be added here before it can be sorted on.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"InventoryReceiveID", _
                                                           "InventoryReceiveDate", _
                                                           "InventoryReceiveUserName", _
                                                           "InventoryItemTrackingID", _
                                                           "InventoryReceiveQuantity", _
                                                           "InventoryReceivePONumber", _
                                                           "InventoryReceiveSupplier", _
                                                           "InventoryReceiveCustomer", _
                                                           "InventoryReceiveNote"}

    ''' <summary>
    ''' Turns a caller's sort text into a validated ORDER BY list, throwing ApplicationException on
    ''' any part it does not recognise. For "inventoryreceivedate desc, [InventoryReceiveID]" it
    ''' returns "[InventoryReceiveDate] DESC, [InventoryReceiveID]".
    ''' </summary>
    Private Shared Function BuildOrderByClause(ByVal strOrderBy As String) As String
        Dim lstParts As New List(Of String)
        ' Splitting on commas means an empty string or a trailing comma yields an empty item,
        ' which fails the token count check below; a Nothing argument fails here with a
        ' NullReferenceException.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate tokens, and runs of them count as one, so
            ' "InventoryReceiveDate   DESC" is accepted.
            Dim astrTokens() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Each item must be a column alone or a column plus one direction word; three tokens
            ' or an empty item are rejected.
            If astrTokens.Length < 1 OrElse astrTokens.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrTokens(0)
            ' Square brackets are stripped only when they form a matched pair around the name;
            ' "[InventoryReceiveID" keeps its bracket and then fails the lookup.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' Matching ignores case, and the name from astrSortColumns is used instead of the
            ' caller's spelling, so "inventoryreceiveid" comes out as "[InventoryReceiveID]".
            Dim strMatch As String = Array.Find(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            ' Array.Find returns Nothing when no entry matches, meaning the name is not a sortable
            ' column.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strPart As String = "[" & strMatch & "]"
            If astrTokens.Length = 2 Then
                ' The direction is upper-cased so "desc" and "Desc" are accepted and emitted as
                ' "DESC"; leaving it out gives SQL Server's default ascending order.
                Dim strDirection As String = astrTokens(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                strPart &= " " & strDirection
            End If
            lstParts.Add(strPart)
        Next
        ' Parts keep the caller's order and are joined with ", ", so the first item is the primary
        ' sort key.
        Return Join(lstParts.ToArray, ", ")
    End Function

#End Region

End Class
