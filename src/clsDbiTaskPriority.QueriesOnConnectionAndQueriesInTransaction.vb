' Reads rows of the iTaskPriority table with ADO.NET and returns them as a typed DataSet, a typed
' DataTable or a single typed row. Each method either uses fixed SELECT text or builds a WHERE
' clause from the supplied SqlParameters, turning each name into a bracketed column and ANDing the
' criteria, then attaches those parameter objects to a SqlCommand and fills through a
' SqlDataAdapter. The caller owns the connection, and for row and table reads also the
' transaction; no method here opens, closes or disposes either. Caller-supplied ORDER BY text must
' pass ValidateOrderBy before it is concatenated. Any failure other than a thread abort is
' rethrown as an ApplicationException with the original as its inner exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTaskPriority

#Region "ORDER BY Validation"

    ''' <summary>
    ''' Accepts one or more comma-separated sort items, case-insensitively. Each item is a
    ''' word-character name with optional square brackets, optionally qualified by one dotted part,
    ''' optionally followed by ASC or DESC. For example "[TaskPriorityOrder] DESC, iTaskPriorityID"
    ''' matches. "TaskPriorityOrder; DELETE" fails because semicolons and spaces between words are
    ''' not allowed, and an empty or all-blank string fails because at least one name is required.
    ''' </summary>
    Private Shared ReadOnly rgxOrderBy As New Regex( _
        "^\s*(\[?\w+\]?(\.\[?\w+\]?)?)(\s+(ASC|DESC))?\s*(,\s*(\[?\w+\]?(\.\[?\w+\]?)?)(\s+(ASC|DESC))?\s*)*$", _
        RegexOptions.IgnoreCase)

    ''' <summary>Only column lists with optional ASC/DESC may be used in ORDER BY.</summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' A Nothing argument makes IsMatch throw ArgumentNullException. All callers call this
        ' inside their Try blocks, so that exception and the one below reach the caller wrapped in
        ' ApplicationException.
        If Not rgxOrderBy.IsMatch(strOrderBy) Then
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The input comes back unchanged, so the caller concatenates exactly the text the pattern
        ' checked, including any brackets and sort direction.
        Return strOrderBy
    End Function

#End Region

#Region "Type-Specific GetDataSetLike Functions"

    ''' <summary>
    ''' Each parameter becomes a criterion and all criteria are ANDed. String values use LIKE, so
    ''' the caller puts wildcards such as % or _ in the value; other values use =. With no
    ''' parameters the WHERE clause is left out and the whole table is returned. The result is a new
    ''' typed DataSet whose "iTaskPriority" table holds the rows. The command is created without a
    ''' transaction, so the connection must not have a pending local transaction, or SqlClient
    ''' refuses to execute.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        Try
            'Build a list of the LIKE operands we're using for the WHERE clause
            Dim arsCriteria As New List(Of String)
            ' The column list is fixed; only the WHERE clause is appended below.
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                ' The name does two jobs: without the @ it becomes the column name, and with the @
                ' it becomes the placeholder. This check runs inside the Try, so its
                ' ApplicationException is caught below and wrapped a second time.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                'Check to see if we're comparing against text and using LIKE if so
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) removes @ from both ends of the name. Example:
                    ' @TaskPriorityDescription with value "High%" gives "[TaskPriorityDescription]
                    ' LIKE @TaskPriorityDescription".
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                    spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull and Nothing, take this branch. Under
                    ' ANSI_NULLS a comparison with NULL by = is never true, so such a criterion
                    ' matches no rows.
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                    spParam.ParameterName)
                End If
            Next spParam
            ' Leaving out WHERE when no criteria exist keeps the SQL valid for an empty parameter
            ' array.
            If arsCriteria.Count > 0 Then
                ' Example with two parameters: "... FROM [iTaskPriority] WHERE
                ' [TaskPriorityDescription] LIKE @TaskPriorityDescription AND [TaskPriorityOrder]
                ' = @TaskPriorityOrder".
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' These are the caller's own parameter objects, not copies. A SqlParameter can
                ' belong to only one command's collection, so each call needs freshly created
                ' parameters.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    ' Fill opens a closed connection and closes it again afterwards, but leaves an
                    ' already open connection open.
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    ' Returning from inside the Using blocks still disposes the adapter and the
                    ' command; the DataSet goes to the caller undisposed.
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            ' Placed ahead of the general handler so a thread abort is rethrown as it is instead
            ' of being wrapped.
            Throw
        Catch excError As Exception
            ' Every other failure, from SQL errors to the '@' check, becomes an
            ' ApplicationException whose message carries the original message and whose inner
            ' exception keeps the original.
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataSet: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

    'Copy and modify as above for SortDataSet.
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        ' Works like GetDataSetLike, including LIKE for string values and equality for the rest,
        ' but appends a validated ORDER BY after the optional WHERE clause.
        Try
            'Build a list of the LIKE operands we're using for the WHERE clause
            Dim arsCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                'Check to see if we're comparing against text and using LIKE if so
                If TypeOf spParam.Value Is String Then
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                    spParam.ParameterName)
                Else
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                    spParam.ParameterName)
                End If
            Next spParam
            If arsCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            ' ORDER BY has to follow WHERE. With no parameters the SQL is "... FROM
            ' [iTaskPriority] ORDER BY " plus the validated text. A rejected clause throws
            ' ArgumentException, which the handler below wraps.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataSet: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

#End Region

#Region "Type-Specific GetDataSet Functions"

    ''' <summary>Retrieve a DataSet based on the primary key</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal guidiTaskPriorityID _
                                      As System.Guid) As clsDsiTaskPriority
        ' Looks up a single key, so the DataSet table holds zero or one row depending on whether
        ' the key exists.
        Try
            Const strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid. The key is sent as a parameter
                ' and never concatenated into the SQL text.
                scmCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataSet: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

    'Copy and modify as above for SortDataSet.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal guidiTaskPriorityID As System.Guid) _
                                          As clsDsiTaskPriority
        ' The ORDER BY is applied to a single-key lookup, so it can only affect ordering when more
        ' than one row shares the key.
        Try
            Const strBaseSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID ORDER BY "
            ' Validation runs before the command is built, so rejected text never reaches the
            ' server.
            Dim strSQL As String = strBaseSQL & ValidateOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataSet: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

#End Region

#Region "GetRecord Functions Returning clsDsiTaskPriority Datasets"

    ''' <summary>Retrieve a DataSet based on the primary key</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal guidiTaskPriorityID As System.Guid) _
                                     As clsDsiTaskPriority
        ' Runs the same SQL as the key-based GetDataSet and returns a DataSet in the same form,
        ' but a failure message names GetRecord.
        Try
            'Execute this shared statement using the table structure's SelectByPK SQL statement
            Const strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetRecord: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the Like variants, every parameter becomes an equality test, strings included, so "%"
    ''' in a value is matched literally rather than as a wildcard.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsiTaskPriority
        Try
            Dim arsCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                ' Example: @TaskPriorityOrder becomes "[TaskPriorityOrder] = @TaskPriorityOrder".
                arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
            Next spParam
            If arsCriteria.Count > 0 Then
                ' With no parameters the unfiltered SELECT returns every row.
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' The parameter objects join this command's collection, so they cannot be reused
                ' in another command in the same call chain.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetRecord: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same criteria as GetDataSetLike, with LIKE for string values and = for the rest,
    ''' and returns the same DataSet shape.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlParameter) _
                                         As clsDsiTaskPriority
        Try
            'Build a list of the LIKE operands we're using for the WHERE clause
            Dim arsCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                'Check to see if we're comparing against text and using LIKE if so
                If TypeOf spParam.Value Is String Then
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                    spParam.ParameterName)
                Else
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                    spParam.ParameterName)
                End If
            Next spParam
            If arsCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dstData As New clsDsiTaskPriority
                    sdaAdapter.Fill(dstData, "iTaskPriority")
                    Return dstData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetRecord: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

#End Region

#Region "Type-Specific GetDataRow Functions"

    ''' <summary>Retrieve the first DataRow using the SQL SELECT command and any parameters.</summary>
    ''' <remarks>If no record is found, Nothing is returned.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) _
                                      As clsDbiTaskPriority.clsDriTaskPriority
        ' Starts as Nothing, so an empty table leads straight to a Nothing return with no
        ' exception.
        Dim drR As clsDbiTaskPriority.clsDriTaskPriority = Nothing
        Try
            Const strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            ' Passing stTransaction lets the read run inside the caller's pending transaction on
            ' this connection; Nothing is accepted when no transaction is pending.
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    ' The returned row still belongs to this table after the Using ends, so
                    ' drR.Table is the filled table.
                    Using dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                        ' Fill maps the SELECT columns by name onto the typed table's columns.
                        sdaAdapter.Fill(dtData)
                        ' There is no ORDER BY, so "first" is whatever order the server returns
                        ' the rows in.
                        If dtData.Rows.Count > 0 Then
                            ' The cast depends on the typed table creating its rows as
                            ' clsDriTaskPriority.
                            drR = CType(dtData.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If
                    End Using 'dtData
                End Using 'sdaAdapter
            End Using 'scmCommand
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataRow: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
        ' Returned after the Try so both the found and the not-found paths share one exit.
        Return drR
    End Function

    ''' <summary>
    ''' Uses equality for every parameter, as GetRecord does, then keeps only the first row
    ''' returned, or Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                                      As clsDbiTaskPriority.clsDriTaskPriority
        Dim drR As clsDbiTaskPriority.clsDriTaskPriority = Nothing
        Try
            Dim arsCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                ' Trim removes the leading @ to form the column name; the untrimmed name stays as
                ' the placeholder.
                arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
            Next spParam
            If arsCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters join this command, which runs under the supplied transaction.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                        sdaAdapter.Fill(dtData)
                        ' When several rows match, all but the first are dropped.
                        If dtData.Rows.Count > 0 Then
                            drR = CType(dtData.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If
                    End Using 'dtData
                End Using 'sdaAdapter
            End Using 'scmCommand
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataRow: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
        Return drR
    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                                          As clsDbiTaskPriority.clsDriTaskPriority
        Dim drR As clsDbiTaskPriority.clsDriTaskPriority = Nothing
        Try
            'Build a list of the LIKE operands we're using for the WHERE clause
            Dim arsCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Dim spParam As SqlParameter

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If
                'Check to see if we're comparing against text and using LIKE if so
                If TypeOf spParam.Value Is String Then
                    ' The wildcard pattern comes from the parameter value, not from the SQL text.
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                    spParam.ParameterName)
                Else
                    arsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                    spParam.ParameterName)
                End If
            Next spParam
            If arsCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(arsCriteria.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                        sdaAdapter.Fill(dtData)
                        ' An empty result leaves drR as Nothing, which the method returns.
                        If dtData.Rows.Count > 0 Then
                            drR = CType(dtData.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If
                    End Using 'dtData
                End Using 'sdaAdapter
            End Using 'scmCommand
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataRow: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
        Return drR
    End Function

    ''' <summary>Retrieve a DataRow based on the primary key</summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal guidiTaskPriorityID _
                                      As System.Guid) _
                                      As clsDbiTaskPriority.clsDriTaskPriority
        ' A key with no row gives Nothing rather than an exception.
        Dim drR As clsDbiTaskPriority.clsDriTaskPriority = Nothing
        Try
            Const strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same Guid parameter name appears in the constant SQL above, so the two have
                ' to be kept in step.
                scmCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drR = CType(dtData.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If
                    End Using 'dtData
                End Using 'sdaAdapter
            End Using 'scmCommand
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataRow: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
        Return drR
    End Function


#End Region

#Region "Type-Specific GetDataTable Functions"

    ''' <summary>Retrieve a DataTable with all records</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) _
                                        As clsDbiTaskPriority.clsDtiTaskPriority
        ' Returns every row, unsorted, in a new typed table that the caller owns; the read runs
        ' under stTransaction.
        Try
            Const strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                    ' Filling the typed table directly, with no DataSet, gives the caller the rows
                    ' without a containing DataSet.
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataTable: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

    'Copy and modify as above for SortDataTable.
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction) _
                                            As clsDbiTaskPriority.clsDtiTaskPriority
        ' Same as GetDataTable but sorted by validated caller text; a rejected clause throws
        ' before the command is created.
        Try
            Const strBaseSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] ORDER BY "
            ' Example: "TaskPriorityOrder ASC" gives "... FROM [iTaskPriority] ORDER BY
            ' TaskPriorityOrder ASC".
            Dim strSQL As String = strBaseSQL & ValidateOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtData As New clsDbiTaskPriority.clsDtiTaskPriority
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiTaskPriority." & _
                            "GetDataTable: " & _
                            "Error retrieving data from table ""iTaskPriority"": " & _
                            excError.Message, _
                            excError)
        End Try
    End Function

#End Region

End Class
