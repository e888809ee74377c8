' Reads rows of the iInventory table over a caller-supplied SqlConnection and returns them as a
' typed table, a typed dataset or a single typed row. Each method builds the same ten-column
' SELECT. It adds a WHERE clause from an InventoryID or from caller SqlParameters whose names
' double as column names, and in the Sort variants an ORDER BY produced by BuildInventoryOrderBy.
' A SqlDataAdapter then fills a new container. Sort text reaches the SQL only after being matched
' against astrInventorySortColumns, and filter values travel as parameters. Errors other than
' thread aborts surface as ApplicationException with the original as inner exception.
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventory

    ''' <summary>
    ''' Whitelist of sortable columns, mirroring the SELECT list. Its spelling is what actually goes
    ''' into the SQL. A column added to the SELECT cannot be sorted on until it is listed here too.
    ''' </summary>
    Private Shared ReadOnly astrInventorySortColumns() As String = {"InventoryID", "InventoryMinStockQty", "InventoryMaxStockQty", "InventoryReorderStockQty", "InventoryPackedQty", "ItemID", "InventoryItemTrackingSelect", "InventoryInStockQty", "LocationID", "InventoryIsActive"}

    ''' <summary>
    ''' Turns a caller's comma-separated sort text into ORDER BY terms using only whitelisted column
    ''' names and an optional ASC or DESC. It throws ApplicationException on any term it cannot
    ''' match, so unknown text never reaches the query.
    ''' </summary>
    Private Shared Function BuildInventoryOrderBy(ByVal strOrderBy As String) As String

        Dim asTerms As New List(Of String)

        ' Each comma starts a new term. An empty string, a doubled comma or a trailing comma
        ' yields an empty term, which fails the length check below.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Splitting on space, tab, CR and LF with empty entries removed collapses any run of
            ' whitespace, so "ItemID   DESC" still gives exactly two parts.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Only "column" or "column direction" is accepted. "ItemID DESC NULLS" or a bracketed
            ' name containing a space such as "[Item ID]" splits into too many parts and is
            ' rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' Removes one pair of surrounding brackets so "[ItemID]" and "ItemID" are treated
            ' alike. The length test leaves "[]" untouched, and it then fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)

            ' The match ignores case, and strMatch takes the whitelist's own spelling, so "itemid"
            ' becomes "ItemID" and no caller text is copied into the SQL.
            Dim strMatch As String = Array.Find(astrInventorySortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            ' The message quotes the token as the caller wrote it, brackets included, rather than
            ' the stripped name.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))

            ' Re-bracketing is done here, so the output form does not depend on whether the caller
            ' used brackets.
            Dim strSortTerm As String = "[" & strMatch & "]"
            ' With no direction given the term stays bare, and SQL Server sorts it ascending.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is normalized to upper case, so "desc" is emitted as "DESC".
                    strSortTerm &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            asTerms.Add(strSortTerm)

        Next strTerm

        ' Example: "inventoryid desc, [LocationID]" becomes "[InventoryID] DESC, [LocationID]".
        Return Join(asTerms.ToArray(), ", ")

    End Function

#Region " Retrieve Table Functions "
    ''' <summary>
    ''' Returns a typed table holding the rows whose InventoryID equals the argument, or an empty
    ''' table when none match. Fill opens a closed connection for the call and closes it again, and
    ''' leaves an already open connection open.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryID As Long) As clsDtiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the parameter type from the Long argument, which maps to
                ' bigint.
                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataTable = New clsDtiInventory()

                    sdaAdapter.Fill(GetDataTable)

                End Using

            End Using

        Catch excError As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so they are not wrapped like ordinary errors.
            Throw

        Catch excError As Exception
            ' Other failures are wrapped with the method and table named in the message, and the
            ' original exception is kept as the inner exception for diagnosis.
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Same single-InventoryID lookup as GetDataTable, with the matching rows ordered by the
    ''' validated sort text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryID As Long) As clsDtiInventory

        Dim strSQL As String

        Try

            ' BuildInventoryOrderBy runs inside the Try before any command exists. A bad sort
            ' expression therefore fails without touching the database and reaches the caller
            ' wrapped in ApplicationException by the catch below.
            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID ORDER BY " & BuildInventoryOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataTableSort = New clsDtiInventory()

                    sdaAdapter.Fill(GetDataTableSort)

                End Using

            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

#End Region

#Region " Retrieve Dataset Functions "
    ''' <summary>
    ''' Loads every row of iInventory, unfiltered and unsorted, into a new typed dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSet = New clsDsiInventory()

                    ' The table name makes Fill load the results into the dataset's table called
                    ' iInventory, which is where callers must read them.
                    sdaAdapter.Fill(GetDataSet, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Loads every row of iInventory into a new typed dataset, ordered by the validated sort text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] ORDER BY " & BuildInventoryOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetSort = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSetSort, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters by equality on every supplied parameter, combined with AND. Each parameter's name
    ''' minus its '@' is used as the column name.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                ' The '@' is required because the same name serves both as the SQL placeholder
                ' and, once stripped, as the column name.
                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Trim removes '@' from both ends. Example: a parameter named "@LocationID"
                ' produces "[LocationID] = @LocationID".
                asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)

            Next aspParam

            ' With no parameters no WHERE clause is added, so the whole table is returned.
            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The caller's own parameter objects are attached. Their names match the
                ' placeholders because the criteria were built from those same names.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSet = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSet, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Equality filter as in the parameter overload of GetDataSet, followed by the validated ORDER
    ''' BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)

            Next aspParam

            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            ' ORDER BY is appended only after the WHERE clause, because SQL requires that order of
            ' clauses.
            strSQL &= " ORDER BY " & BuildInventoryOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetSort = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSetSort, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Like the parameter overload of GetDataSet, except that String-valued parameters are compared
    ''' with LIKE, letting callers pass patterns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Only a value whose runtime type is String takes LIKE, and any % or _ in it act
                ' as wildcards. Numbers, dates, Nothing and DBNull go to the equality branch.
                If TypeOf aspParam.Value Is String Then
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If

            Next aspParam

            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetLike = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSetLike, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Pattern filter as in GetDataSetLike, followed by the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                If TypeOf aspParam.Value Is String Then
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If

            Next aspParam

            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            ' The sort is appended after all criteria, so an invalid sort still throws before the
            ' command is created.
            strSQL &= " ORDER BY " & BuildInventoryOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetLikeSort = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSetLikeSort, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Returns a typed dataset whose iInventory table holds the rows with the given InventoryID. It
    ''' is empty when none match.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryID As Long) As clsDsiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSet = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSet, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Same InventoryID lookup into a dataset, with the matching rows ordered by the validated sort
    ''' text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryID As Long) As clsDsiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID ORDER BY " & BuildInventoryOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetDataSetSort = New clsDsiInventory()

                    sdaAdapter.Fill(GetDataSetSort, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

#End Region

#Region " Retrieve Record Functions "
#Region " Lookup: Primary key "
    ''' <summary>
    ''' Runs the same InventoryID query as the Long overload of GetDataSet. It does not check how
    ''' many rows came back, so callers must inspect the row count themselves.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryID As Long) As clsDsiInventory

        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    GetRecord = New clsDsiInventory
                    sdaAdapter.Fill(GetRecord, "iInventory")

                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function
#End Region

#Region " Lookup: User-defined "
    ''' <summary>
    ''' Equality lookup on the caller's parameters, returned as a dataset. Every matching row is
    ''' loaded, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' Example: parameters "@ItemID" and "@LocationID" give "WHERE [ItemID] = @ItemID
                ' AND [LocationID] = @LocationID".
                asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)

            Next aspParam

            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetRecord = New clsDsiInventory
                    sdaAdapter.Fill(GetRecord, "iInventory")
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Record lookup in which String-valued parameters match with LIKE and all others with
    ''' equality.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventory

        Dim asCriteria As New List(Of String)
        Dim aspParam As SqlClient.SqlParameter
        Dim strSQL As String

        Try

            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each aspParam In aspParams

                If Not aspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                ' The choice depends on the runtime type of Value, not on the parameter's declared
                ' SqlDbType.
                If TypeOf aspParam.Value Is String Then
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    asCriteria.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If

            Next aspParam

            If asCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(asCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetRecordLike = New clsDsiInventory
                    sdaAdapter.Fill(GetRecordLike, "iInventory")
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function
#End Region
#End Region

#Region " Retrieve DataRow Functions "
#Region " Lookup: Logical "
    ''' <summary>
    ''' Reads the whole iInventory table inside the caller's transaction and returns the first row,
    ''' or Nothing when the table is empty. There is no WHERE or ORDER BY, so the server decides
    ''' which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriInventory

        Dim strSQL As String

        Try

            ' The Nothing default is what reaches the caller when the table is empty and the
            ' Return below is skipped.
            GetDataRow = Nothing
            strSQL = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            ' The command is given the transaction because SqlClient refuses to execute a command
            ' on a connection with a pending local transaction unless the command carries that
            ' transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)


                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtiInventory As New clsDtiInventory()

                        sdaAdapter.Fill(dtiInventory)
                        ' When the table is empty, execution falls out of the Using blocks and the
                        ' Nothing set above is returned.
                        If dtiInventory.Rows.Count > 0 Then
                            ' DirectCast expects the typed table to produce clsDriInventory rows.
                            ' Any other row type throws InvalidCastException, which the catch
                            ' below wraps.
                            Return DirectCast(dtiInventory.Rows(0), clsDriInventory)
                        End If

                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' The wrapped message names GetDataRow, and the inner exception keeps the original
            ' cause.
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & excError.Message, excError)

        End Try

    End Function
#End Region
#End Region

End Class
