Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiJobItem

    ''' <summary>
    ''' Returns job-item rows filtered by the given parameters, with string values matched by LIKE
    ''' and all others by =, sorted by strOrderBy. Passing no parameters returns every row.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem
        Try
            Dim strSQL As String
            ' Holds one condition per parameter, joined with AND. The WHERE keyword is added only
            ' when at least one condition exists.
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The column name is taken from the parameter name, so "@JobID" filters on
                ' [JobID]. A name without '@' is rejected here, before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' A string value is matched as a pattern, so the caller supplies any % or _
                ' wildcards. A value that is not a String, including Nothing or DBNull, falls
                ' through to the equality branch.
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) strips '@' from both ends, so the bracketed text must be an exact
                    ' column name of iJobItem or the query fails when it runs.
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With an empty parameter list, the WHERE clause is left off and no rows are filtered
            ' out.
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            ' ORDER BY is appended after WHERE, as SQL requires. The sort text is spliced into the
            ' statement rather than passed as a parameter, so it goes through CheckJobItemOrderBy
            ' first.
            strSQL &= " ORDER BY " & CheckJobItemOrderBy(strOrderBy)
            ' Open the data table and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Each SqlParameter becomes attached to this command's collection. Passing the
                ' same instances to another command afterwards raises an ArgumentException.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableLikeSort = New clsDbiJobItem.clsDtiJobItem
                    ' Fill opens the connection if it is closed and closes it again afterwards. An
                    ' open connection is left open. When stTransaction is set, it must belong to
                    ' scConnection.
                    daSelect.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' This catch comes before the general one, so an abort propagates as it is instead of
            ' being wrapped in an ApplicationException.
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads the rows whose JobItemID equals the key. The table is empty when no row matches.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngJobItemID As Long) As clsDbiJobItem.clsDtiJobItem
        Try
            Dim strSQL As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            ' Open the data table and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' A Long value is sent as a bigint parameter.
                cmdSelect.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTable = New clsDbiJobItem.clsDtiJobItem
                    daSelect.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same as GetDataTable, but with a validated sort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngJobItemID As Long) As clsDbiJobItem.clsDtiJobItem
        Try
            ' The key is still bound as a parameter. Only the sort text is concatenated, after
            ' validation.
            Dim strSQL As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID ORDER BY " & CheckJobItemOrderBy(strOrderBy)
            ' Open the data table and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataTableSort = New clsDbiJobItem.clsDtiJobItem
                    daSelect.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads every row of iJobItem with no filter or sort.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSet = New clsDbiJobItem.clsDsiJobItem
                    ' The name passed here picks which table of the set receives the rows. A name
                    ' not already in the set makes Fill add a new table.
                    daSelect.Fill(GetDataSet, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads every row, ordered by the validated sort text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            ' Build SQL statement
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] ORDER BY " & CheckJobItemOrderBy(strOrderBy)
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSetSort = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSetSort, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same as the pattern-free filter path. Every parameter, strings included, is compared with =,
    ''' so wildcard characters are matched literally.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The column name comes from the parameter name, as in the LIKE variants. For
                ' example, "@ItemID" becomes "[ItemID] = @ItemID".
                lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' After this call, the parameters belong to this command and cannot be added to a
                ' second one.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSet = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSet, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Exact-match filter plus validated sort. The WHERE clause is built before ORDER BY is
    ''' appended.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            strSQL &= " ORDER BY " & CheckJobItemOrderBy(strOrderBy)
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSetSort = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSetSort, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSetLike = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSetLike, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' LIKE filter plus validated sort. ORDER BY is appended only after the WHERE clause is
    ''' complete.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            strSQL &= " ORDER BY " & CheckJobItemOrderBy(strOrderBy)
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSetLikeSort = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSetLikeSort, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Data-set form of the key lookup. No match leaves the iJobItem table empty rather than
    ''' raising an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngJobItemID As Long) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            ' Open the data set and fill it, returning it for use by business object
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetDataSet = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetDataSet, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function

    ' This function retrieves a record from iJobItem given a primary key value
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngJobItemID As Long) As clsDbiJobItem.clsDsiJobItem
        ' The key is bound as a parameter. An empty result means no row has that JobItemID.
        Try
            Dim strSQL As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            ' Open the data set and fill it, returning it for use by NON business object callers
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecord = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetRecord, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Exact-match filter for callers outside the business objects. With no parameters it returns
    ''' every row, not a single record.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            ' Open the data set and fill it, returning it for use by NON business object callers
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecord = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetRecord, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' LIKE filter for callers outside the business objects. A string without wildcards matches as
    ''' plain equality.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDsiJobItem
        Try
            Dim strSQL As String
            Dim lstWHERE As New Generic.List(Of String)
            ' Build SQL statement with only the WHERE clauses for the filled in fields
            strSQL = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If lstWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWHERE.ToArray, " AND ")
            End If
            ' Open the data set and fill it, returning it for use by NON business object callers
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    GetRecordLike = New clsDbiJobItem.clsDsiJobItem
                    daSelect.Fill(GetRecordLike, "iJobItem")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore ThreadAbortException due to response.End commandss
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Function

    ' This function deletes a record from iJobItem given a primary key value
    Friend Shared Sub Delete(ByVal lngJobItemID As Long)
        ' Deletes on a connection of its own, outside any caller transaction. A delete made here
        ' is not rolled back with other work.
        Try
            Dim strSQL As String = "DELETE FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            ' The connection comes from ApplicationVariables.gConnectionString, not from the
            ' caller.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdDelete As New SqlClient.SqlCommand(strSQL, scConnection)
                    cmdDelete.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                    ' The affected-row count is ignored, so deleting a key that does not exist
                    ' raises no error.
                    cmdDelete.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore Thread Abort
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.Delete: Error deleting data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The caller owns scConnection, and it must already be open, because ExecuteNonQuery does not
    ''' open it. No transaction is attached, so this overload cannot run on a connection with a
    ''' pending SqlTransaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobItemID As Long)
        Try
            Dim strSQL As String = "DELETE FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            Using cmdDelete As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdDelete.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                ' Zero affected rows is not treated as an error.
                cmdDelete.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw       ' Ignore Thread Abort
        Catch ex As Exception
            ' Tag on the current procedure name for debug purposes
            Throw New ApplicationException("clsDbiJobItem.Delete: Error deleting data from table ""iJobItem"": " & ex.Message, ex)
        End Try
    End Sub

    ' Only columns of iJobItem, optionally bracketed and followed by ASC or DESC, may be used for sorting
    Private Shared ReadOnly JobItemOrderByPattern As New Text.RegularExpressions.Regex("^\s*(\[?iJobItem\]?\.)?\[?(JobItemID|JobID|ItemID|JobItemQty|JobItemSerial)\]?(\s+(ASC|DESC))?\s*(,\s*(\[?iJobItem\]?\.)?\[?(JobItemID|JobID|ItemID|JobItemQty|JobItemSerial)\]?(\s+(ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Every sort string is checked here before it is put into SQL text. This is the only guard on
    ''' that text.
    ''' </summary>
    Private Shared Function CheckJobItemOrderBy(ByVal strOrderBy As String) As String
        ' Nothing and the empty string both throw, because the pattern needs at least one column.
        ' Case is ignored, and each column may carry an optional [iJobItem]. prefix and ASC or
        ' DESC. For example, "[JobID] desc, ItemID" passes, while "JobID; x" or an unknown column
        ' fails.
        If strOrderBy Is Nothing OrElse Not JobItemOrderByPattern.IsMatch(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        ' The accepted text is returned unchanged, so its original casing and brackets reach the
        ' query.
        Return strOrderBy
    End Function

End Class
