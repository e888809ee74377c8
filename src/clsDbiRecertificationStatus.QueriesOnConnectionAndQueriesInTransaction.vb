' Reads rows of the iRecertificationStatus table into typed data objects: whole data sets, a
' single table, or a single row. Every method selects the same four columns and adds a WHERE
' clause either from a fixed ID parameter or from the names of caller-supplied SqlParameters, each
' name standing for a column. Some methods also add an ORDER BY clause. The "Like" variants switch
' string-valued parameters from equality to LIKE matching. The DataRow and DataTable methods run
' their command inside the caller's transaction. Every method wraps failures in an
' ApplicationException that keeps the original as its inner exception, except thread aborts, which
' pass through unchanged.
#Region " Imports "

Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Cyrofen.clsDalTools

#End Region

Partial Friend NotInheritable Class clsDbiRecertificationStatus

#Region " Methods "

#Region " Get Data (DataSet) "

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus
        Try
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            ' Each parameter name doubles as a column name, so callers must name parameters after
            ' real columns of iRecertificationStatus. Otherwise the server rejects the query and
            ' the error arrives wrapped in the ApplicationException below.
            For Each spParam As SqlParameter In aspParams
                ' The '@' check runs before any SQL is built, so a badly named parameter fails at
                ' once, naming the parameter in the message, instead of producing a malformed
                ' clause.
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strips the '@' to get the column, e.g. "@RecertificationStatus" becomes
                ' "[RecertificationStatus] = @RecertificationStatus". The value itself stays in
                ' the parameter and is never placed in the SQL text.
                lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must match every parameter. An empty list
            ' leaves out WHERE entirely rather than emitting an empty clause.
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            ' strOrderBy is appended as given, so it must be a complete ORDER BY list such as
            ' "[RecertificationStatusOrder] DESC". An empty string leaves a bare " ORDER BY ",
            ' which the server rejects.
            strSQL += " ORDER BY " & strOrderBy
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                ' The parameters are attached only after the SQL text is final. Their names must
                ' match the placeholders written into the WHERE clause above.
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    ' Fill opens the connection if it is closed and closes it again afterwards. It
                    ' leaves an already open connection open. The table name routes the rows into
                    ' the data set's iRecertificationStatus table.
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not disguised as a data error by the
            ' wrapping below.
            Throw
        Catch ex As Exception
            ' Any other failure, from building the SQL to filling, is rewrapped with the table
            ' name while keeping the original as InnerException.
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus
        Try
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = _
                "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the runtime type of Value, not on DbType. A string
                ' parameter gets LIKE even if the caller wanted an exact match, and a Guid,
                ' Boolean or number keeps "=".
                If (TypeOf spParam.Value Is String) Then
                    ' Wildcards are not added here, so the caller puts '%' or '_' in the value. A
                    ' string without them behaves like an equality test, subject to the column's
                    ' collation.
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The same AND joining as the equality methods applies. With no parameters, the whole
            ' table is returned in the order the server chooses.
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the LIKE filtering of GetDataSetLike with the ORDER BY handling of GetDataSetSort.
    ''' The sort text is added after the WHERE clause, so it applies to the filtered rows only.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus
        Try
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = _
                "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If (TypeOf spParam.Value Is String) Then
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            ' The ORDER BY must come after the WHERE clause in the SQL text. Appending it only
            ' once the loop and WHERE join are done keeps that order.
            strSQL += " ORDER BY " & strOrderBy
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row whose primary-key column equals the given Guid into a new data set. The
    ''' table holds zero rows when no ID matches, and the query is identical to GetRecord's Guid
    ''' overload.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDsiRecertificationStatus
        Try
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers a uniqueidentifier parameter from the Guid. No
                ' parameter-name check is needed because the name is fixed here and in the SQL.
                scmdSQL.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same ID lookup as GetDataSet but with strOrderBy appended after the WHERE clause. At most
    ''' the rows sharing that ID are sorted, so the order clause mainly has to be valid SQL.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDsiRecertificationStatus
        Try
            ' strOrderBy is concatenated into the statement at build time, so an invalid sort
            ' expression only shows up when Fill runs and is then reported through the catch
            ' below.
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID" & _
                " ORDER BY " & strOrderBy
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Single-record lookup by ID returning a whole data set, not a row. Callers read the record
    ''' from the iRecertificationStatus table of the result and get an empty table on no match.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDsiRecertificationStatus
        Try
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetRecord: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality-only filter across any number of parameters, without sorting. It returns every
    ''' matching row, despite the singular name, and the whole table when no parameters are given.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus
        Try
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Every value, strings included, is compared with "=" here. This is the difference
                ' from GetRecordLike.
                lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetRecord: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same LIKE-or-equals rule as GetDataSetLike, returning all matching rows in a data set.
    ''' Failures are reported under the GetRecord name.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus
        Try
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = _
                "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only values that really are String at runtime get LIKE. A value boxed as another
                ' type, even one that prints like text, gets "=".
                If (TypeOf spParam.Value Is String) Then
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            Using scmdSQL As New SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Dim dtsDataSet As New clsDsiRecertificationStatus
                    sdaAdapter.Fill(dtsDataSet, "iRecertificationStatus")
                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetRecord: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Data (DataRow) "

    ''' <summary>
    ''' Reads the whole table inside the caller's transaction and hands back only its first row, or
    ''' Nothing when the table is empty. Without ORDER BY, which row comes first is up to the
    ''' server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriRecertificationStatus
        Try
            Dim drRow As clsDriRecertificationStatus = Nothing
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            ' Passing the transaction lets the read see the transaction's own uncommitted changes.
            ' SqlCommand requires it when the connection has a pending local transaction, and it
            ' may be Nothing when none is open.
            Using scmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Using dtDataTable As New clsDtiRecertificationStatus
                        sdaAdapter.Fill(dtDataTable)
                        ' Only index 0 is taken and any further rows are discarded. Callers must
                        ' check for Nothing before using the result.
                        If (dtDataTable.Rows.Count > 0) Then drRow = dtDataTable.Rows(0)
                    End Using
                End Using
            End Using
            Return drRow
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter built from parameter names as in GetRecord, run in the caller's transaction,
    ''' returning only the first match or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationStatus
        Try
            Dim drRow As clsDriRecertificationStatus = Nothing
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            ' The transaction is attached at construction, before the parameters are added. Either
            ' order would run the same, but the transaction has to belong to scConnection.
            Using scmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Using dtDataTable As New clsDtiRecertificationStatus
                        sdaAdapter.Fill(dtDataTable)
                        ' When several rows match, for example a filter on IsActive alone, one of
                        ' them comes back with no guaranteed choice. Filter on the ID for a
                        ' deterministic result.
                        If (dtDataTable.Rows.Count > 0) Then drRow = dtDataTable.Rows(0)
                    End Using
                End Using
            End Using
            Return drRow
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Transactional, first-row version of the LIKE filtering. A pattern such as "A%" can match
    ''' many rows, and only the first row returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationStatus
        Try
            Dim drRow As clsDriRecertificationStatus = Nothing
            Dim lstrEqualities As New List(Of String)
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException _
                    ("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values use LIKE, and all other values use "=", as in the data set
                ' variants.
                If (TypeOf spParam.Value Is String) Then
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrEqualities.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If (lstrEqualities.Count > 0) Then strSQL += " WHERE " & Join(lstrEqualities.ToArray, " AND ")
            Using scmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdSQL.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Using dtDataTable As New clsDtiRecertificationStatus
                        sdaAdapter.Fill(dtDataTable)
                        If (dtDataTable.Rows.Count > 0) Then drRow = dtDataTable.Rows(0)
                    End Using
                End Using
            End Using
            Return drRow
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Primary-key lookup inside the caller's transaction. It returns the matching row, or Nothing
    ''' when the ID is absent.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationStatusID As Guid) As clsDriRecertificationStatus
        Try
            Dim drRow As clsDriRecertificationStatus = Nothing
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"
            Using scmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdSQL.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    Using dtDataTable As New clsDtiRecertificationStatus
                        sdaAdapter.Fill(dtDataTable)
                        ' An ID filter should yield at most one row, so taking Rows(0) loses
                        ' nothing here. An empty result leaves drRow as Nothing.
                        If (dtDataTable.Rows.Count > 0) Then drRow = dtDataTable.Rows(0)
                    End Using
                End Using
            End Using
            Return drRow
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Data (DataTable) "

    ''' <summary>
    ''' Loads every row of the table, unfiltered and unsorted, into a new typed table within the
    ''' caller's transaction. An empty table, not Nothing, is returned when no rows exist.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiRecertificationStatus
        Try
            Dim strSQL As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]" & _
                " FROM [iRecertificationStatus]"
            Using scmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmdSQL)
                    ' The table is created outside any Using block because it is returned to the
                    ' caller, who then owns and disposes it.
                    Dim dtDataTable As New clsDtiRecertificationStatus
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

End Class
