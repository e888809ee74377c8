' Reads rows of the iInventoryRemove table by building SELECT statements over the same eleven
' columns and filling the results into the project's dataset, table and row types. The first group
' of methods runs on a plain connection and returns a dataset. The second group also takes a
' transaction and returns either a whole table or just its first row. Filters come either from a
' single ID or from the caller's SqlParameter objects, whose names double as column names. Sort
' text is concatenated into the SQL after a character check. Every failure except a thread abort
' is rewrapped as an ApplicationException that keeps the original as its inner exception.
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryRemove
#Region "Methods : Shared : Get"
    ''' <summary>
    ''' Returns a dataset holding the row whose InventoryRemoveID matches, sorted by the caller's
    ''' ORDER BY text. Because an ID match yields at most one row in practice, the sort mainly
    ''' matters when the ID is not unique.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove
        Dim strSQL As String
        Dim dsiInventoryRemove As clsDsiInventoryRemove
        Try
            ' The sort text cannot be sent as a parameter, so it is limited to letters, digits,
            ' underscore, square brackets, spaces, commas and periods. For example,
            ' "[InventoryRemoveDate] DESC, InventoryRemoveID" passes, while anything containing a
            ' semicolon, quote, dash or parenthesis is rejected. An empty string also fails
            ' because the pattern needs at least one character. The ArgumentException is raised
            ' inside the Try, so callers receive it wrapped in the ApplicationException below.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\] ,\.]+$") Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
            ' The ID is bound as a parameter, while the already-checked sort text is appended
            ' literally after ORDER BY.
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiInventoryRemove = New clsDsiInventoryRemove
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. Rows land in the dataset table
                    ' named "iInventoryRemove", which is created if the dataset lacks it.
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' Rethrowing without wrapping lets a thread abort propagate as itself rather than
            ' being turned into an ApplicationException by the next Catch.
            Throw
        Catch Ex As Exception
            ' The original exception is kept as InnerException so callers can still inspect the
            ' SQL error behind the generic message.
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dsiInventoryRemove
    End Function
    ''' <summary>
    ''' Returns a dataset holding the row or rows with the given InventoryRemoveID, unsorted. An
    ''' unknown ID gives an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove
        Dim strSQL As String
        Dim dsiInventoryRemove As clsDsiInventoryRemove
        Try
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Same bigint binding as the sorted variant, so the two lookups treat the ID
                ' identically.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiInventoryRemove = New clsDsiInventoryRemove
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetRecord: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dsiInventoryRemove
    End Function
    ''' <summary>
    ''' Returns a dataset filtered by exact matches on every supplied parameter, joined with AND.
    ''' Each parameter's name, minus its "@", must be a column of iInventoryRemove. Calling with no
    ''' parameters adds no WHERE clause and returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dsiInventoryRemove As clsDsiInventoryRemove
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                ' The parameter name serves both as the placeholder and, once trimmed, as the
                ' column name, so a missing "@" is rejected before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes "@" from both ends of the name. For example,
                ' "@InventoryRemoveJobNo" becomes the clause "[InventoryRemoveJobNo] =
                ' @InventoryRemoveJobNo". A name that is not a real column is only detected by the
                ' server when Fill runs.
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With two parameters, for example @InventoryRemoveSiteName and
            ' @InventoryItemTrackingID, the result is " WHERE [InventoryRemoveSiteName] =
            ' @InventoryRemoveSiteName AND [InventoryItemTrackingID] = @InventoryItemTrackingID".
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's own parameter objects are added to this command. A SqlParameter can
                ' belong to only one SqlParameterCollection at a time, so pass new parameter
                ' objects for each call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiInventoryRemove = New clsDsiInventoryRemove
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetRecord: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dsiInventoryRemove
    End Function
    ''' <summary>
    ''' Works like the parameter-list GetRecord, except that string-valued parameters are matched
    ''' with LIKE. Callers therefore supply their own wildcards in the value, such as "Sm%" to find
    ''' last names starting with "Sm".
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dsiInventoryRemove As clsDsiInventoryRemove
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice between LIKE and = depends on the runtime type of Value. A string
                ' such as "%North%" yields "[InventoryRemoveSiteName] LIKE
                ' @InventoryRemoveSiteName", while an integer 42 for @InventoryItemTrackingID
                ' yields an equality test. A Nothing or DBNull value is not a String, so it gets =
                ' too.
                If TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Mixed clauses are still combined with AND, so a row must satisfy every pattern and
            ' every equality to be returned.
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiInventoryRemove = New clsDsiInventoryRemove
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetRecord: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dsiInventoryRemove
    End Function
    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. Because there
    ''' is no ORDER BY, which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriInventoryRemove
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing
        Try
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            ' The transaction is attached to the command because SqlClient requires a command on a
            ' connection with a pending local transaction to carry that transaction. The
            ' connection must already be open for the transaction to exist.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    Try
                        sdaAdapter.Fill(dtiInventoryRemove)
                        ' The row reference is taken before the table's Dispose call in Finally.
                        ' An empty result leaves the variable at its initial Nothing.
                        If dtiInventoryRemove.Rows.Count > 0 Then driInventoryRemove = dtiInventoryRemove.Rows(0)
                    Finally
                        ' The Finally runs whether or not Fill succeeds, so the table's Dispose is
                        ' called on both the normal and the failing path.
                        If Not dtiInventoryRemove Is Nothing Then dtiInventoryRemove.Dispose()
                    End Try
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return driInventoryRemove
    End Function
    ''' <summary>
    ''' Returns the first row matching every supplied parameter exactly, inside the caller's
    ''' transaction, or Nothing when nothing matches. The WHERE text is built from parameter names
    ''' just as in the connection-only GetRecord.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause, and this overload behaves like the
            ' unfiltered GetDataRow.
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    Try
                        sdaAdapter.Fill(dtiInventoryRemove)
                        ' Only the first matching row is returned; any further matches are
                        ' discarded along with the table.
                        If dtiInventoryRemove.Rows.Count > 0 Then driInventoryRemove = dtiInventoryRemove.Rows(0)
                    Finally
                        If Not dtiInventoryRemove Is Nothing Then dtiInventoryRemove.Dispose()
                    End Try
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return driInventoryRemove
    End Function
    ''' <summary>
    ''' Transactional counterpart of GetRecordLike. String values use LIKE with caller-supplied
    ''' wildcards, other values use =, and only the first matching row is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The same runtime type test as in GetRecordLike, so one parameter set gives
                ' identical WHERE text in both methods.
                If TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    Try
                        sdaAdapter.Fill(dtiInventoryRemove)
                        If dtiInventoryRemove.Rows.Count > 0 Then driInventoryRemove = dtiInventoryRemove.Rows(0)
                    Finally
                        If Not dtiInventoryRemove Is Nothing Then dtiInventoryRemove.Dispose()
                    End Try
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return driInventoryRemove
    End Function
    ''' <summary>
    ''' Looks up a single row by InventoryRemoveID within the transaction, returning Nothing when
    ''' the ID does not exist.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryRemoveID As Long) As clsDriInventoryRemove
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing
        Try
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The ID is bound as bigint, matching the connection-only ID lookups.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    Try
                        sdaAdapter.Fill(dtiInventoryRemove)
                        ' If duplicate IDs existed, only the first row read would be returned.
                        If dtiInventoryRemove.Rows.Count > 0 Then driInventoryRemove = dtiInventoryRemove.Rows(0)
                    Finally
                        If Not dtiInventoryRemove Is Nothing Then dtiInventoryRemove.Dispose()
                    End Try
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataRow: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return driInventoryRemove
    End Function
    ''' <summary>
    ''' Returns every row of iInventoryRemove as a table, read within the caller's transaction. An
    ''' empty table means no rows, not an error.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiInventoryRemove
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Try
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    ' Unlike the GetDataRow methods, the filled table is returned to the caller,
                    ' who then owns it and is responsible for disposing it.
                    sdaAdapter.Fill(dtiInventoryRemove)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dtiInventoryRemove
    End Function
    ''' <summary>
    ''' Returns the whole table, ordered by the caller's sort text, within the transaction.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiInventoryRemove
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Try
            ' The same character check guards the ORDER BY text here as in GetDataSetSort, and it
            ' runs before any SQL is built.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\] ,\.]+$") Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    sdaAdapter.Fill(dtiInventoryRemove)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dtiInventoryRemove
    End Function
    ''' <summary>
    ''' Returns all rows that exactly match every supplied parameter, within the transaction.
    ''' Passing no parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE clause is assembled in the same way as the other parameter-list methods,
            ' so the same column-naming rule applies.
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    sdaAdapter.Fill(dtiInventoryRemove)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dtiInventoryRemove
    End Function
    ''' <summary>
    ''' Combines exact-match filtering on the supplied parameters with caller-specified sorting,
    ''' inside the transaction.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryRemove
        Dim lstCriteria As List(Of String)
        Dim strSQL As String
        Dim dtiInventoryRemove As clsDtiInventoryRemove
        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray, " AND ")
            ' The sort check happens after the WHERE clause is built but before the command is
            ' created, so a rejected sort never reaches the server.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\] ,\.]+$") Then Throw New System.ArgumentException("Invalid sort expression: " & strOrderBy)
            ' ORDER BY must follow WHERE in SQL, which is why it is appended only after the
            ' criteria. For example, this yields "... WHERE [InventoryRemoveJobNo] =
            ' @InventoryRemoveJobNo ORDER BY InventoryRemoveDate".
            strSQL &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dtiInventoryRemove = New clsDtiInventoryRemove
                    sdaAdapter.Fill(dtiInventoryRemove)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & Ex.Message, Ex)
        End Try
        Return dtiInventoryRemove
    End Function
#End Region
End Class
