' Runs read-only queries against the iTransfer table, each selecting TransferID,
' InventoryItemTrackingID and TransferQty. Results come back as the typed dataset clsDsiTransfer,
' the typed table clsDtiTransfer, or the first clsDriTransfer row of such a table. Methods that
' return a dataset open and close their own connection from
' ApplicationVariables.gConnectionString. The row and table methods run on a connection the caller
' passes in and leave its lifetime to the caller. Filters come from a TransferID value or from
' SqlParameter arrays whose names, minus the '@', become column names, and sort text must pass a
' character whitelist before it is added to ORDER BY.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTransfer

    '----------------------------------------------------------------------------------------------------
    '   GetDataSetLike - get dataset for this table for the parameters passed in
    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransfer
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            ' The base query has no WHERE clause and gets one only if parameters are given, so
            ' calling with no arguments returns every row of iTransfer.
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            ' Each parameter both names a column and supplies its value. "@TransferQty" with value
            ' 5 yields "[TransferQty] = @TransferQty", and the same object is later attached to
            ' the command, so that placeholder binds to 5. Trim strips '@' from both ends of the
            ' name.
            For Each spParam In aspParams
                ' This check runs inside the Try, so the caller receives the exception wrapped a
                ' second time by the general catch below, with its message prefixed by the method
                ' label.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The choice follows the runtime type of Value. A String such as "AB%" gives
                ' "[Col] LIKE @Col", so % and _ in the value act as wildcards, and a string
                ' without them matches exactly. Any other type gives "=".
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Conditions are joined with AND, so a row must satisfy every parameter. For example,
            ' two parameters give "WHERE [TransferID] = @TransferID AND [TransferQty] =
            ' @TransferQty".
            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' This method owns its connection. It is built from the shared connection string
                ' and opened here, and the enclosing Using disposes it even when Fill throws.
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    ' AddRange attaches the caller's own parameter objects. ADO.NET lets a
                    ' SqlParameter belong to only one command's collection at a time, so passing
                    ' the same instances to a later call can be refused.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        ' The function name serves as the result variable. If Fill throws, control
                        ' leaves through the catch and no dataset is returned.
                        GetDataSetLike = New clsDsiTransfer
                        ' Rows go into the dataset's table named "iTransfer", matched to its
                        ' columns by the column names in the SELECT.
                        sdaAdapter.Fill(GetDataSetLike, "iTransfer")
                    End Using
                End Using
                ' This explicit Close runs only on the normal path; the Using block still disposes
                ' the connection on errors.
                scConnection.Close()
            End Using

        Catch eAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so callers still see it as
            ' a ThreadAbortException; the runtime would re-raise it after the catch anyway.
            Throw
        Catch eException As Exception
            ' Every other error is wrapped, including the validation exceptions thrown above. The
            ' original is kept as InnerException, so SQL error details stay reachable.
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    '   GetDataSetLikeSort - get sorted dataset for this table for the parameters passed in
    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransfer
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' The whitelist admits only letters, digits, underscore, square brackets, whitespace,
            ' commas and dots. "[TransferQty] DESC, TransferID" passes, but any text containing a
            ' quote, semicolon, hyphen or parenthesis throws before SQL is built.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            ' WHERE building works as in GetDataSetLike: String values compare with LIKE, and all
            ' other values with equality.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")
            ' ORDER BY must follow the WHERE clause. The validated text goes in verbatim and is
            ' not checked against the selected columns here, so an unknown column name surfaces as
            ' a SQL error at Fill.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' As in the unsorted variant, the connection is private to this call and released
                ' by the Using block.
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        GetDataSetLikeSort = New clsDsiTransfer
                        ' The DataTable keeps rows in the order they were loaded, so the server's
                        ' ORDER BY is preserved in the returned dataset.
                        sdaAdapter.Fill(GetDataSetLikeSort, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    '   GetDataSet - get dataset for this table for the transfer ID passed in
    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal lngTransferID As Long) _
                                        As clsDsiTransfer
        Try

            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE " & _
                "[TransferID] = @TransferID"

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the type from the Long argument, so @TransferID is sent
                    ' as bigint. An ID with no matching row yields an empty "iTransfer" table
                    ' rather than an error.
                    cmdCommand.Parameters.AddWithValue("@TransferID", lngTransferID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        GetDataSet = New clsDsiTransfer
                        sdaAdapter.Fill(GetDataSet, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Performs the same TransferID lookup as GetDataSet, with an ORDER BY appended after the
    ''' whitelist check. Its sort text is the first argument, ahead of the ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngTransferID As Long) _
                                        As clsDsiTransfer
        Try

            Dim strSQL As String

            ' Uses the same whitelist as GetDataSetLikeSort, so a rejected sort string stops the
            ' call before any connection is opened.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' setup WHERE clause pulled from parameters passed in
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE " & _
                "[TransferID] = @TransferID " & _
                "ORDER BY " & strOrderBy

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.AddWithValue("@TransferID", lngTransferID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        ' The dataset is filled into its "iTransfer" table exactly as GetDataSet
                        ' does; only the row order can differ.
                        GetDataSetSort = New clsDsiTransfer
                        sdaAdapter.Fill(GetDataSetSort, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and connection handling as GetDataSet(Long) and returns the whole filled
    ''' dataset; only the label in its error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngTransferID As Long) As clsDsiTransfer
        Try

            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE " & _
                "[TransferID] = @TransferID"

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.AddWithValue("@TransferID", lngTransferID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        GetRecord = New clsDsiTransfer
                        sdaAdapter.Fill(GetRecord, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Unlike the Like variants, this overload always compares with "=", even for String values.
    ''' "AB%" therefore matches only the literal text AB% and does not act as a pattern.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransfer
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters there is no WHERE clause, so the dataset receives every row of
            ' the table.
            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        GetRecord = New clsDsiTransfer
                        sdaAdapter.Fill(GetRecord, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Filters like GetDataSetLike, using LIKE for strings and equality for everything else.
    ''' Despite returning one "record", it gives back the whole filled dataset, which can hold any
    ''' number of matching rows.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransfer
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")

            ' run the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        GetRecordLike = New clsDsiTransfer
                        sdaAdapter.Fill(GetRecordLike, "iTransfer")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetRecord: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    '   GetDataRow - get a data record for the parameters passed in
    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiTransfer.clsDriTransfer
        ' The result starts as Nothing, so an empty table yields Nothing instead of a row.
        GetDataRow = Nothing
        Try

            Dim strSQL As String

            ' retrieve record
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            ' Runs on the caller's connection. SqlDataAdapter.Fill opens a closed connection and
            ' closes it again afterwards, and it leaves an already open one open, so the caller
            ' keeps control of the connection's state and disposal.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtTable As New clsDtiTransfer
                        daAdapter.Fill(dtTable)

                        ' With no WHERE or ORDER BY, this is whichever row the server returned
                        ' first, not a defined one. The CType relies on the typed table holding
                        ' clsDriTransfer rows; if it does not, the cast error arrives wrapped by
                        ' the catch.
                        If (dtTable.Rows.Count > 0) Then GetDataRow = CType(dtTable.Rows(0), clsDriTransfer)
                    End Using
                End Using
            End Using


        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Uses equality-only filtering on the caller's connection and returns the first matching row
    ''' or Nothing. With an empty parameter array it behaves like the connection-only overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransfer.clsDriTransfer
        GetDataRow = Nothing
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Equality is used regardless of value type, matching GetRecord's ParamArray
                ' overload rather than the Like variants.
                lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")

            ' run the query
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                ' These are the caller's parameter objects; once attached, the same instances
                ' cannot simply be reused on another command.
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtTable As New clsDtiTransfer
                        daAdapter.Fill(dtTable)
                        ' Only the first filled row is returned, and any further matches are
                        ' dropped without notice.
                        If (dtTable.Rows.Count > 0) Then GetDataRow = CType(dtTable.Rows(0), clsDriTransfer)
                    End Using
                End Using
            End Using


        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Uses LIKE for String values, so a pattern such as "A%" can match many rows, of which only
    ''' the first returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransfer.clsDriTransfer
        GetDataRowLike = Nothing
        Try

            Dim lstWheres As List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String

            ' setup WHERE clause pulled from parameters passed in
            lstWheres = New List(Of String)
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    ' String values are compared with LIKE, so wildcards in the caller's value are
                    ' honored here as in GetDataSetLike.
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstWheres.Count > 0) Then strSQL = strSQL & " WHERE " & Join(lstWheres.ToArray(), " AND ")

            ' run the query
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtTable As New clsDtiTransfer
                        daAdapter.Fill(dtTable)
                        If (dtTable.Rows.Count > 0) Then GetDataRowLike = CType(dtTable.Rows(0), clsDriTransfer)
                    End Using
                End Using
            End Using


        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Looks up a row by TransferID on the caller's connection and returns Nothing when no row has
    ''' that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngTransferID As Long) As clsDbiTransfer.clsDriTransfer
        GetDataRow = Nothing
        Try

            Dim strSQL As String

            ' retrieve record
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE " & _
                "[TransferID] = @TransferID"
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                ' The Long is sent as a bigint parameter, so the ID is bound as a value rather
                ' than spliced into the SQL text.
                cmdCommand.Parameters.AddWithValue("@TransferID", lngTransferID)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtTable As New clsDtiTransfer
                        daAdapter.Fill(dtTable)

                        ' A missing ID leaves the result at the Nothing assigned on entry.
                        If (dtTable.Rows.Count > 0) Then GetDataRow = CType(dtTable.Rows(0), clsDriTransfer)
                    End Using
                End Using
            End Using

        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    '   GetDataTable - get all data records of this table
    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbiTransfer.clsDtiTransfer
        Try

            Dim tblTable As clsDtiTransfer
            Dim strSQL As String

            ' retrieve record
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]"
            ' The connection's state is handled by Fill as in GetDataRow: opened and closed if it
            ' arrives closed, left open if it arrives open.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    ' The table is not in a Using block because it is handed back, so disposing it
                    ' is the caller's responsibility.
                    tblTable = New clsDtiTransfer
                    daAdapter.Fill(tblTable)

                    ' The result is assigned only after Fill succeeds; a failure exits through the
                    ' catch with nothing returned.
                    GetDataTable = tblTable
                End Using
            End Using


        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row of iTransfer sorted by the given text. The sort string comes before the
    ''' connection in the argument list.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbiTransfer.clsDtiTransfer
        Try

            Dim tblTable As clsDtiTransfer
            Dim strSQL As String

            ' The sort text must pass the same whitelist as the other Sort methods before it is
            ' appended.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' retrieve record
            strSQL = "SELECT " & _
                "[TransferID], [InventoryItemTrackingID], [TransferQty] " & _
                "FROM [iTransfer]" & _
                " ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(cmdCommand)
                    tblTable = New clsDtiTransfer
                    daAdapter.Fill(tblTable)

                    ' The loaded order of the table follows the server's ORDER BY, so callers can
                    ' read Rows sequentially in sorted order.
                    GetDataTableSort = tblTable
                End Using
            End Using


        Catch eAbort As Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & eException.Message, eException)
        End Try

    End Function

End Class
