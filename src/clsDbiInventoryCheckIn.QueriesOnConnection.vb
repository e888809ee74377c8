' Reads rows of the iInventoryCheckIn table over a caller-supplied SqlConnection into typed
' DataTable (clsDtiInventoryCheckIn) or DataSet (clsDsiInventoryCheckIn) objects. Every public
' method selects the same eight columns and may add a WHERE clause, built either from one
' InventoryCheckInID or from the names of caller-supplied SqlParameters. It may then append an
' ORDER BY produced by BuildOrderBy and fill the result with a SqlDataAdapter. In the
' parameter-driven methods each parameter name, minus its "@", doubles as the column name and the
' placeholder. Every failure except ThreadAbortException is rethrown as an ApplicationException
' that carries the original as InnerException.
Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbiInventoryCheckIn

#Region "Methods: Private: Order By"
    ''' <summary>
    ''' Turns a caller-supplied, comma-separated sort list into an ORDER BY body that can only
    ''' contain bracketed names from the eight selected columns plus ASC or DESC, because the output
    ''' is rebuilt from the whitelist rather than copied from the input. Each term is a column,
    ''' optionally in one pair of square brackets, followed by an optional direction, all matched
    ''' case-insensitively. Example: "jobid desc, [InventoryCheckInDate]" yields "[JobID] DESC,
    ''' [InventoryCheckInDate]". An empty string, a trailing comma or a blank term throws
    ''' ArgumentException, and Nothing fails at Split.
    ''' </summary>
    Private Shared Function BuildOrderBy(strOrderBy As String) As String
        ' The allowed sort columns match the SELECT list used by every query below, so a column
        ' added to those SELECT strings can only be sorted on once it is also added here.
        Dim astrColumns() As String = {"InventoryCheckInID", "InventoryItemTrackingID", "InventoryCheckInDate", "InventoryCheckInNote", "InventoryCheckInQuantity", "InventoryCheckInUsername", "JobID", "InventoryCheckInFrom"}
        Dim astrTerms As New List(Of String)
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on space, tab, CR and LF with empty entries removed accepts "JobID   DESC"
            ' or a term broken across lines as two parts. "JobID DESC extra" gives three parts and
            ' is rejected just below.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means the term was empty or whitespace only, for example the second term
            ' of "JobID," or the only term of an empty string.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New System.ArgumentException("Invalid ORDER BY term: " & strTerm)
            End If
            Dim strColumn As String = astrParts(0)
            ' Exactly one bracket pair is removed, so "[JobID]" becomes "JobID". "[[JobID]]"
            ' becomes "[JobID]" and "[]" becomes an empty name, and both then fail the lookup.
            If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strMatch As String = Nothing
            ' A linear scan over the eight names; OrdinalIgnoreCase matches "JOBID" to "JobID"
            ' without culture-specific rules.
            For Each strKnown As String In astrColumns
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            ' The message quotes the column text as the caller passed it, brackets included.
            If strMatch Is Nothing Then
                Throw New System.ArgumentException("Invalid ORDER BY column: " & astrParts(0))
            End If
            ' With no direction part nothing is emitted, so the server's default ascending order
            ' applies.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New System.ArgumentException("Invalid ORDER BY direction: " & astrParts(1))
                End If
            End If
            ' The term is rebuilt from the whitelist spelling, not the caller's text, so casing is
            ' normalised and the name is always bracketed.
            astrTerms.Add("[" & strMatch & "]" & strDirection)
        Next
        ' Terms keep the caller's order, which sets sort priority. Duplicates are not removed, so
        ' "JobID, jobid DESC" yields "[JobID], [JobID] DESC".
        Return Join(astrTerms.ToArray, ", ")
    End Function
#End Region

#Region "Methods: Public: Get Data Table Methods"
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryCheckIn
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            ' Declared outside the loop and reused as the For Each variable.
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The name is checked first because it is spliced into the SQL both as the
                    ' column and as the placeholder, and a placeholder in the command text must
                    ' begin with "@".
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) strips "@" from both ends, so "@JobID" becomes the column
                    ' [JobID]. This name is not checked against BuildOrderBy's column list, so an
                    ' unknown name is only rejected by the server when Fill runs, and it then
                    ' surfaces as the ApplicationException below.
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) ' Use LIKE for strings
                Else
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName) ' Use = for others
                End If
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' Conditions are joined with AND in parameter order, so each added parameter can
                ' only narrow the result.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Add ORDER BY
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataTable
                    GetDataTableLikeSort = New clsDtiInventoryCheckIn
                    ' Fill runs the command and loads the rows into the typed table. No match
                    ' leaves the table empty rather than returning Nothing. Fill opens a closed
                    ' connection and closes it again afterwards, and it leaves an already open
                    ' connection open.
                    adpSelect.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that the wrapper below does not present it
            ' as a data error.
            Throw
        Catch xcp As System.Exception
            ' Any other failure, including a rejected parameter name or sort term, is wrapped
            ' here. Every DataTable method uses the same "GetDataTable" prefix, so only the inner
            ' exception and stack trace show which overload failed.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows whose InventoryCheckInID equals the given value. The value is bound as a
    ''' parameter rather than spliced into the SQL text, and AddWithValue infers its SQL type from
    ''' the Long.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, lngInventoryCheckInID As Long) As clsDtiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameter
                cmdSelect.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataTable
                    GetDataTable = New clsDtiInventoryCheckIn
                    ' An ID with no matching row leaves the new table with zero rows, so callers
                    ' test the row count.
                    adpSelect.Fill(GetDataTable)
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            ' The thread abort passes through unwrapped, as in the other methods.
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
    ''' <summary>
    ''' The same ID lookup as GetDataTable with BuildOrderBy appended. The sort text is validated
    ''' while the SQL string is built, before any command exists, so a bad term throws without
    ''' touching the database.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, lngInventoryCheckInID As Long) As clsDtiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameter
                cmdSelect.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataTable
                    GetDataTableSort = New clsDtiInventoryCheckIn
                    ' The sort applies only among the rows sharing this one ID.
                    adpSelect.Fill(GetDataTableSort)
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' The message names GetDataTable even though this is the sorted variant.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
#End Region

#Region "Methods: Public: Get Data Set Methods"
    ' Get Data Set - No Params
    Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection) As clsDsiInventoryCheckIn
        ' Loads every row of iInventoryCheckIn with no filter and no ORDER BY, so row order is
        ' whatever the server returns.
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSet = New clsDsiInventoryCheckIn

                    ' Fill the DataSet
                    adpSelect.Fill(GetDataSet, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' The "GetDataSet" prefix is shared by every DataSet overload, sorted or not.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ''' <summary>
    ''' All rows, sorted. The SQL is fixed except for the ORDER BY body, which BuildOrderBy limits
    ''' to known columns.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection) As clsDsiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSetSort = New clsDsiInventoryCheckIn

                    ' Fill the DataSet
                    adpSelect.Fill(GetDataSetSort, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            ' Rethrows a thread abort untouched.
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ' Get Data Set - Params
    Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckIn
        ' Filters with plain equality for every parameter, strings included, unlike
        ' GetDataSetLike. A "%" in a string value is therefore compared literally rather than as a
        ' wildcard.
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The exception is thrown before any SQL runs, so no partial query reaches the
                    ' server.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' Example: @JobID and @InventoryItemTrackingID give "WHERE [JobID] = @JobID AND
                ' [InventoryItemTrackingID] = @InventoryItemTrackingID". With no parameters, every
                ' row is returned.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSet = New clsDsiInventoryCheckIn
                    ' Rows go into the DataSet table named iInventoryCheckIn, and Fill creates a
                    ' table of that name if the DataSet has none.
                    adpSelect.Fill(GetDataSet, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
    ''' <summary>
    ''' Combines the equality filter of GetDataSet with BuildOrderBy's sort. The ORDER BY is
    ''' appended after the WHERE, as SQL requires, so the two steps cannot be swapped.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckIn
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' Only the WHERE depends on the parameters; the ORDER BY added next depends only
                ' on strOrderBy.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Add ORDER BY
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSetSort = New clsDsiInventoryCheckIn
                    ' Sorted rows load into the iInventoryCheckIn table in server order.
                    adpSelect.Fill(GetDataSetSort, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' Sort and parameter errors both arrive here wrapped under the shared "GetDataSet"
            ' prefix.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ' Get Data Set - Like
    Friend Shared Function GetDataSetLike(scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckIn
        ' Uses the same WHERE rules as GetDataTableLikeSort, with LIKE for String values and =
        ' otherwise, but returns a DataSet and adds no ORDER BY.
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                If TypeOf spParam.Value Is String Then
                    ' The value's %, _ and [ ] characters act as LIKE wildcards, so "A%" matches
                    ' any value beginning with A.
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) ' Use LIKE for strings
                Else
                    ' Numbers, dates and null values take this branch, so a numeric parameter
                    ' never gets a pattern match.
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName) ' Use = for others
                End If
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' A mix of LIKE and = conditions is joined with AND.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSetLike = New clsDsiInventoryCheckIn
                    ' Fill loads the matches into the iInventoryCheckIn table of the new DataSet.
                    adpSelect.Fill(GetDataSetLike, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
    ''' <summary>
    ''' The LIKE filtering of GetDataSetLike with BuildOrderBy's sort appended. This is the DataSet
    ''' counterpart of GetDataTableLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckIn
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                If TypeOf spParam.Value Is String Then
                    ' For example, "%late%" on @InventoryCheckInNote matches any note containing
                    ' "late".
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName) ' Use LIKE for strings
                Else
                    astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName) ' Use = for others
                End If
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' The WHERE must come before the ORDER BY appended next.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Add ORDER BY
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSetLikeSort = New clsDsiInventoryCheckIn
                    ' The DataSet table receives the rows already in the requested order.
                    adpSelect.Fill(GetDataSetLikeSort, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same single-ID query as GetRecord and returns a DataSet; only the error prefix
    ''' differs between the two.
    ''' </summary>
    Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, lngInventoryCheckInID As Long) As clsDsiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameter
                cmdSelect.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSet = New clsDsiInventoryCheckIn

                    ' Fill the DataSet
                    adpSelect.Fill(GetDataSet, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function


    ''' <summary>
    ''' A single-ID lookup sorted by the validated list. Because the ID column is fixed in the
    ''' WHERE, sorting only orders rows that share that ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As System.Data.SqlClient.SqlConnection, lngInventoryCheckInID As Long) As clsDsiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID ORDER BY " & BuildOrderBy(strOrderBy)

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameter
                cmdSelect.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetDataSetSort = New clsDsiInventoryCheckIn

                    ' Fill the DataSet
                    adpSelect.Fill(GetDataSetSort, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' The message prefix matches the unsorted overload, so the inner exception identifies
            ' the actual cause.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
#End Region

#Region "Methods: Public: Get Record Methods"
    ''' <summary>
    ''' Same SQL, parameter and fill as GetDataSet(connection, ID). Nothing here checks how many
    ''' rows came back, so the DataSet table may hold zero or more rows.
    ''' </summary>
    Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection, lngInventoryCheckInID As Long) As clsDsiInventoryCheckIn
        Try
            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameter
                cmdSelect.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetRecord = New clsDsiInventoryCheckIn

                    ' Fill the DataSet
                    adpSelect.Fill(GetRecord, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' Uses its own "GetRecord" prefix, unlike the shared DataTable and DataSet prefixes.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function

    ''' <summary>
    ''' Same equality-only filter as GetDataSet with parameters. Despite the method name, no row
    ''' count is enforced, and with no parameters every row is loaded.
    ''' </summary>
    Friend Shared Function GetRecord(scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryCheckIn
        Try
            ' Init WHERE
            Dim astrWhereConds As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Init SQL Command
            Dim strSql As String = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Cycle Params
            For Each spParam In aspParams
                ' Validate name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Rejected before the command is created.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Build WHERE
                astrWhereConds.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Check for WHERE
            If astrWhereConds.Count > 0 Then
                ' Each condition is an exact match; string values get no LIKE here.
                strSql &= " WHERE " & Join(astrWhereConds.ToArray, " AND ")
            End If

            ' Init command
            Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdSelect.Parameters.AddRange(aspParams)
                ' Init adaptor
                Using adpSelect As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' Create the DataSet
                    GetRecord = New clsDsiInventoryCheckIn
                    ' Every matching row is loaded, not just the first.
                    adpSelect.Fill(GetRecord, "iInventoryCheckIn")
                End Using
            End Using
        Catch xcp As System.Threading.ThreadAbortException
            Throw
        Catch xcp As System.Exception
            ' Wraps every non-abort failure with the original kept as InnerException.
            Throw New System.ApplicationException("clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " & xcp.Message, xcp)
        End Try
    End Function
#End Region

End Class
