' Reads rows of the iJobContactType table through a SqlConnection supplied by the caller, and
' returns them as a single typed row, a typed table or a typed data set. Every query selects the
' same three columns. The overloads differ in how they filter: by primary key, by equality on
' columns named by the caller, or by LIKE on string-valued parameters. They also differ in whether
' they append an ORDER BY, which always goes through CheckOrderByClause first. Errors other than a
' thread abort reach the caller wrapped in an ApplicationException, with the original exception
' kept as InnerException.
#Region "Using..."

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiJobContactType

#Region "Select..."

#Region "Select DataRow"

    ''' <summary>
    ''' Looks up one row by primary key and returns it as the typed row, or Nothing when no row has
    ''' that ID. The connection may be open or closed. SqlDataAdapter.Fill opens a closed connection
    ''' only for the fill and closes it again, but it leaves an already open connection open, so the
    ''' caller keeps ownership of it.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal guidJobContactTypeID As Guid) As clsDriJobContactType
        Dim driJobContactType As clsDriJobContactType = Nothing

        ' ThreadAbortException is rethrown unchanged so the abort keeps its own type. Every other
        ' failure, including SQL errors and failed casts, is wrapped by the second Catch.
        Try

            ' Get JobContactType table data
            Const strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Add WHERE parameters
                cmdSelect.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    Using dtiJobContactType As New clsDtiJobContactType
                        ' Fill adds one DataRow per result row to the typed table. The WHERE tests
                        ' only JobContactTypeID, and if it ever returned several rows, only
                        ' Rows(0) would be handed back.
                        daJobContactType.Fill(dtiJobContactType)
                        ' An empty result leaves driJobContactType as Nothing, so a missing ID is
                        ' reported by the return value, not by an exception.
                        If (dtiJobContactType.Rows.Count > 0) Then
                            ' The cast relies on clsDtiJobContactType producing rows of type
                            ' clsDriJobContactType. A row of any other type makes CType throw, and
                            ' the general Catch then wraps that error.
                            driJobContactType = CType(dtiJobContactType.Rows(0), clsDriJobContactType)
                        End If
                    End Using
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            ' The wrapped message starts with the class, the method and the table name, then
            ' appends the inner message. The original exception stays available through
            ' InnerException.
            Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return driJobContactType

    End Function

#End Region

#Region "Select DataTable"

#Region "Select All"

    ''' <summary>
    ''' Returns every row with no ORDER BY. Without ORDER BY, SQL Server gives no guarantee of row
    ''' order, so use GetDataTableSort when order matters.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Get JobContactType table data
            Const strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    ' A new empty table is made on each call, so repeated calls never append to
                    ' earlier results.
                    dtiJobContactType = New clsDtiJobContactType()
                    ' If no rows exist, the table comes back empty rather than Nothing, so callers
                    ' can loop over Rows without a null check.
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

    ''' <summary>
    ''' Runs the same query as the all-rows GetDataTable, with an ORDER BY appended. strOrderBy is
    ''' pasted into the SQL text, not passed as a parameter. It must therefore name real columns,
    ''' for example "[JobContactTypeDescription] DESC, JobContactTypeID".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Get JobContactType table data
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" & " ORDER BY " & CheckOrderByClause(strOrderBy)
            ' CheckOrderByClause has already run when the SQL string was built. If it rejected
            ' strOrderBy, its ApplicationException was caught below and wrapped again, and no
            ' command was created.
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

#End Region

#Region "Select With Where..."

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading @ stops the call before any SQL runs. The throw sits
                ' inside the Try, so the caller receives it wrapped, with this message repeated in
                ' the outer text and in InnerException.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ characters from both ends of the name. What remains must match a
                ' column of iJobContactType exactly; otherwise SQL Server reports an invalid
                ' column name when the command executes.
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstParams.Count > 0 Then
                ' Join from Microsoft.VisualBasic places " AND " only between entries, so a single
                ' parameter yields one test and no AND.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' AddRange attaches the caller's own SqlParameter objects. A parameter already
                ' held by another command's collection is rejected with an ArgumentException, so
                ' pass fresh parameter objects on each call. Two parameters with the same name
                ' also fail, because the server sees the same variable declared twice.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataTable(connection, params) with the validated ORDER BY
    ''' of GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If
            ' Appended only after the WHERE clause is complete, because SQL requires ORDER BY to
            ' follow WHERE. Adding it earlier would place the filter after the sort and break the
            ' statement.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' The parameter names added here are the ones referenced in the WHERE text built
                ' above, so each placeholder has exactly one value.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

#End Region

#Region "Select With Where Like..."

    ''' <summary>
    ''' String-valued parameters are matched with LIKE, so the caller supplies any wildcards. For
    ''' example, "Site%" matches descriptions that start with Site, while "Site" without % or _
    ''' matches only that exact text. Values of other types, such as Guid or Boolean, use =.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on SqlDbType. A Value of
                ' Nothing or DBNull.Value is not a String, so it gets =.
                If TypeOf spParam.Value Is String Then
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

    ''' <summary>
    ''' Combines the LIKE/equality filter of GetDataTableLike with an ORDER BY. The same rules for
    ''' parameter names and wildcards apply.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same runtime-type test as in GetDataTableLike: only a String Value gets LIKE.
                If TypeOf spParam.Value Is String Then
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If
            ' As in the other sorted variants, the ORDER BY is added last, after the WHERE clause.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

#End Region

#Region "Select By Primary Key(s)"

    ''' <summary>
    ''' Performs the same key lookup as GetDataRow, but returns the whole typed table. The table is
    ''' empty when the ID is not found, so callers check Rows.Count instead of testing for Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal guidJobContactTypeID As Guid) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Get JobContactType table data
            Const strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Add WHERE parameters
                cmdSelect.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

    ''' <summary>
    ''' Key lookup with a sort appended. If JobContactTypeID is unique, as the region heading
    ''' suggests, the sort does not change the result. strOrderBy is still validated, however, and a
    ''' rejected value still makes the call fail.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal guidJobContactTypeID As Guid) As clsDtiJobContactType
        Dim dtiJobContactType As clsDtiJobContactType

        Try

            ' Get JobContactType table data
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID ORDER BY " & CheckOrderByClause(strOrderBy)
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid, so the key is sent as a
                ' uniqueidentifier parameter.
                cmdSelect.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dtiJobContactType = New clsDtiJobContactType()
                    daJobContactType.Fill(dtiJobContactType)
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dtiJobContactType

    End Function

#End Region

#End Region

#Region "Select DataSet"

#Region "Select All"

    ''' <summary>
    ''' Returns all rows inside a fresh typed data set instead of a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiJobContactType
        Dim dsiJobContactType As clsDsiJobContactType

        Try

            ' Get JobContactType table data
            Const strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dsiJobContactType = New clsDsiJobContactType()
                    ' The source table name tells Fill which DataTable of the set receives the
                    ' rows. If the set already has a table called iJobContactType, that table is
                    ' filled; otherwise the adapter adds a new table with this name. The typed
                    ' accessors therefore see the rows only if the names match.
                    daJobContactType.Fill(dsiJobContactType, "iJobContactType")
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dsiJobContactType

    End Function

    ''' <summary>
    ''' Returns all rows, sorted, into a fresh typed data set. strOrderBy is checked by
    ''' CheckOrderByClause exactly as in the table variants.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection) As clsDsiJobContactType
        Dim dsiJobContactType As clsDsiJobContactType

        Try

            ' Get JobContactType table data
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" & " ORDER BY " & CheckOrderByClause(strOrderBy)
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dsiJobContactType = New clsDsiJobContactType()
                    daJobContactType.Fill(dsiJobContactType, "iJobContactType")
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dsiJobContactType

    End Function

#End Region

#Region "Select With Where..."

    ''' <summary>
    ''' Data set counterpart of the equality-filtered GetDataTable. The WHERE text is built with the
    ''' same parameter-name-to-column rule.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Dim dsiJobContactType As clsDsiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' With two parameters, lstParams holds two "[Column] = @Column" tests, which are
                ' joined with AND below.
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dsiJobContactType = New clsDsiJobContactType()
                    daJobContactType.Fill(dsiJobContactType, "iJobContactType")
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dsiJobContactType

    End Function

    ''' <summary>
    ''' Data set counterpart of the filtered and sorted GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Dim dsiJobContactType As clsDsiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If
            ' Added after the WHERE clause, following the same ordering rule as the other sorted
            ' queries.
            strSQL &= " ORDER BY " & CheckOrderByClause(strOrderBy)

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dsiJobContactType = New clsDsiJobContactType()
                    daJobContactType.Fill(dsiJobContactType, "iJobContactType")
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dsiJobContactType

    End Function

#End Region

#Region "Select With Where Like..."

    ''' <summary>
    ''' Data set counterpart of GetDataTableLike. String values use LIKE with caller-supplied
    ''' wildcards, and all other values use =.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Dim dsiJobContactType As clsDsiJobContactType

        Try

            ' Build sql string
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A Guid or Boolean Value falls through to =, because LIKE is chosen only for
                ' String values.
                If TypeOf spParam.Value Is String Then
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Get JobContactType table data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daJobContactType As New SqlDataAdapter(cmdSelect)
                    dsiJobContactType = New clsDsiJobContactType()
                    ' Like the other data set methods, fills the table named iJobContactType
                    ' within the new set.
                    daJobContactType.Fill(dsiJobContactType, "iJobContactType")
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & exp.Message, exp)
        End Try

        Return dsiJobContactType

    End Function

#End Region

#End Region

#End Region

#Region "Helpers"

    ' Allows only column names, brackets, commas, dots and sort keywords in an ORDER BY clause
    Private Shared Function CheckOrderByClause(ByVal strOrderBy As String) As String
        ' \w accepts letters, digits and underscore, and \s accepts whitespace. So
        ' "[JobContactTypeDescription] DESC, JobContactTypeID ASC" passes, while
        ' "ISNULL(JobContactTypeDescription, '')" fails on its parentheses and quotes. Nothing
        ' skips the test entirely, and an empty string matches the pattern.
        If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The text is only checked, not quoted or rewritten. Column names and sort keywords
        ' therefore reach the SQL exactly as the caller wrote them.
        Return strOrderBy
    End Function

#End Region

End Class
