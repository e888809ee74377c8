' Reads rows of the iJobContactType table into typed DataTable or DataSet objects. Every query
' runs on a connection and transaction supplied by the caller. Each routine builds one SELECT of
' the three columns, optionally adds a WHERE clause and an ORDER BY clause, executes it through a
' SqlDataAdapter, and disposes the adapter and command before returning. WHERE clauses come from a
' Guid key or from caller-built SqlParameter objects whose names double as column names. Sort
' strings pass through CheckOrderBy first. Failures come back as ApplicationException with the
' original exception as InnerException, except for thread aborts.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobContactType
#Region "    Table Routines                                         "
    ''' <summary>
    ''' Returns a new clsDtiJobContactType holding the rows that match every supplied parameter by
    ''' equality, sorted by strOrderBy. With no parameters it returns the whole table, sorted.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            ' Holds one equality condition per parameter, in the order the parameters were passed.
            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                ' Every parameter name must carry the '@' prefix, because the same name is used
                ' both as the SQL placeholder and, once stripped, as the column name. The
                ' exception is raised inside the outer Try, so callers receive it wrapped by the
                ' handler at the bottom.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends of the name. For example,
                ' @JobContactTypeIsActive produces "[JobContactTypeIsActive] =
                ' @JobContactTypeIsActive".
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are combined with AND, so a row must satisfy all of them. If no
            ' parameters are passed, the WHERE keyword is left out entirely and every row is
            ' returned.
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' CheckOrderBy throws unless the text is a comma list of known columns, each
            ' optionally followed by ASC or DESC. It returns the text unchanged, so the caller's
            ' exact spelling ends up in the SQL.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Binding the caller's transaction lets this read run inside that unit of work. The
            ' read can therefore see rows the same transaction has inserted or changed but not yet
            ' committed.
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                ' The adapter executes the command's SELECT when Fill is called. If the connection
                ' is closed, Fill opens it and then closes it again.
                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    ' A fresh table object is created on every call. When no row matches, the
                    ' caller gets an empty table rather than Nothing.
                    GetDataTableSort = New clsDtiJobContactType
                    sqldaAdapter.Fill(GetDataTableSort) 'Fill the data table
                Finally
                    ' The adapter is disposed whether Fill succeeds or fails. The command is
                    ' disposed afterwards by the enclosing Finally.
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not disguised as a data error by the
            ' general handler below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped, including parameter-name and sort-order validation
            ' errors and SQL errors. The inner exception is kept, so the original detail stays
            ' available through InnerException.
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the equality filter, except that string-valued parameters are compared with LIKE.
    ''' The caller supplies any wildcards inside the value itself. No ORDER BY is added, so SQL
    ''' Server returns rows in no guaranteed order.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice is made per parameter from the runtime type of Value. For example,
                ' @JobContactTypeDescription = "Site%" becomes a LIKE condition, while
                ' @JobContactTypeIsActive = True becomes an equality condition. A value of Nothing
                ' or DBNull is not a String, so it takes the equality branch.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters, the WHERE clause is omitted and the whole table comes back.
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataTableLike = New clsDtiJobContactType
                    sqldaAdapter.Fill(GetDataTableLike) 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filtering with a validated sort. The ORDER BY clause is
    ''' appended after the WHERE clause, which is the position SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' The sort text is appended only after the WHERE clause has been built. Building them
            ' in the opposite order would produce invalid SQL.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataTableLikeSort = New clsDtiJobContactType
                    sqldaAdapter.Fill(GetDataTableLikeSort) 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the rows whose JobContactTypeID equals the given Guid into a new
    ''' clsDtiJobContactType. When there is no match, the table is empty.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactTypeID As Guid) As clsDtiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            ' The key is always passed as the @JobContactTypeID parameter, and the SQL text is a
            ' fixed string with no caller input.
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID" 'Build SQL Select Statement
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

                ' AddWithValue on a Guid sends the parameter as a uniqueidentifier, so it compares
                ' directly with the key column.
                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataTable = New clsDtiJobContactType

                    sqldaAdapter.Fill(GetDataTable) 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same lookup by key as GetDataTable, plus a validated ORDER BY. The sort only matters if more
    ''' than one row shares the Guid.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactTypeID As Guid) As clsDtiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            ' The sort text is checked by CheckOrderBy before being placed after the fixed WHERE
            ' clause.
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID ORDER BY " & CheckOrderBy(strOrderBy) 'Build SQL Select Statement
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataTableSort = New clsDtiJobContactType

                    sqldaAdapter.Fill(GetDataTableSort) 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "    Dataset Routines                                       "
    ''' <summary>
    ''' Loads every row of the table, unfiltered and unsorted, into a new clsDsiJobContactType.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSet = New clsDsiJobContactType
                    ' Passing "iJobContactType" as the source table name makes Fill put the rows
                    ' into the DataSet table of that name. That keeps the data where code reading
                    ' the typed DataSet expects it.
                    sqldaAdapter.Fill(GetDataSet, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads the whole table into a new clsDsiJobContactType, ordered by the validated sort text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            ' With no filter, ORDER BY follows the table name directly. An invalid sort throws
            ' before any command is created.
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] ORDER BY " & CheckOrderBy(strOrderBy) 'Build SQL Select Statement

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSetSort = New clsDsiJobContactType
                    sqldaAdapter.Fill(GetDataSetSort, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' This is the DataSet counterpart of the equality filter. A call passing only the connection
    ''' and transaction binds to the overload without a ParamArray, while a Guid argument binds to
    ''' the key overload. Only SqlParameter arguments reach this one.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                ' The name check runs before any SQL is sent, so one bad name fails the whole call
                ' and no partial load happens.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND. For example, @JobContactTypeID and
            ' @JobContactTypeIsActive give "WHERE [JobContactTypeID] = @JobContactTypeID AND
            ' [JobContactTypeIsActive] = @JobContactTypeIsActive".
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSet = New clsDsiJobContactType
                    sqldaAdapter.Fill(GetDataSet, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Applies equality filters from the parameters, then the validated sort, and fills the
    ''' "iJobContactType" table of a new typed DataSet.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement
            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' The ORDER BY clause is added even when no WHERE clause was built, so an unfiltered
            ' call still returns sorted rows.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSetSort = New clsDsiJobContactType
                    sqldaAdapter.Fill(GetDataSetSort, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The DataSet form of the LIKE search. String values match with LIKE, all other values must be
    ''' equal, and the rows come back unsorted.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement

            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a String Value switches the condition to LIKE. A numeric or Boolean value
                ' for the same column would be compared with equality instead.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' An empty parameter list leaves the query unfiltered.
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSetLike = New clsDsiJobContactType
                    sqldaAdapter.Fill(GetDataSetLike, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the LIKE-for-strings search with a validated ORDER BY, filling the
    ''' "iJobContactType" table of a new typed DataSet.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            Dim strWhere As New List(Of String)
            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]" 'Build SQL Select Statement

            For Each spParam As SqlParameter In aspParams 'Cycle thru given parameters and create WHERE statement
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The same type test as the other LIKE routines. Wildcards such as % or _ in the
                ' value take effect only on this branch.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' Appended after the WHERE clause. A sort string rejected here surfaces as the wrapped
            ' ApplicationException from the handler below.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddRange(aspParams)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSetLikeSort = New clsDsiJobContactType
                    sqldaAdapter.Fill(GetDataSetLikeSort, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows whose JobContactTypeID equals the Guid into a new typed DataSet. When no row
    ''' matches, the DataSet's table is empty.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactTypeID As Guid) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID" 'Build SQL Select Statement
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetDataSet = New clsDsiJobContactType
                    ' Filling by source table name targets the same DataSet table that the other
                    ' DataSet routines use.
                    sqldaAdapter.Fill(GetDataSet, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "    Record Routines                                        "
    ''' <summary>
    ''' Runs the same keyed query as the Guid overload of GetDataSet and returns a new typed
    ''' DataSet. The only difference is the method name reported in its error message.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactTypeID As Guid) As clsDsiJobContactType
        Try
            Dim sqlcCommand As SqlCommand
            Dim sqldaAdapter As SqlDataAdapter
            Dim strSql As String

            strSql = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID" 'Build SQL Select Statement
            sqlcCommand = New SqlCommand(strSql, scConnection, stTransaction) 'Create command object
            Try
                'Adds the parameters to the command appropriately
                sqlcCommand.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

                sqldaAdapter = New SqlDataAdapter(sqlcCommand) 'Create data adapter object using command object
                Try
                    GetRecord = New clsDsiJobContactType

                    ' The result is never Nothing. A missing key gives an empty "iJobContactType"
                    ' table, so callers check the row count.
                    sqldaAdapter.Fill(GetRecord, "iJobContactType") 'Fill the data table
                Finally
                    If Not sqldaAdapter Is Nothing Then CType(sqldaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If Not sqlcCommand Is Nothing Then CType(sqlcCommand, IDisposable).Dispose()
            End Try
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetRecord: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try
    End Function
#End Region

    'Accepts only known columns of the table, each optionally followed by ASC or DESC
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' These are the only column names the check accepts. The comparison below ignores case, so
        ' jobcontacttypeid is also accepted.
        Dim astrColumns() As String = {"JobContactTypeID", "JobContactTypeDescription", "JobContactTypeIsActive"}
        ' A Nothing sort string is treated as empty. Splitting an empty string yields one empty
        ' item, which the test below rejects, so an empty or missing sort always throws.
        For Each strItem As String In If(strOrderBy, "").Split(","c)
            ' An empty separator array splits on whitespace, and RemoveEmptyEntries drops repeated
            ' spaces. For example, " JobContactTypeDescription   DESC " becomes two parts.
            Dim astrParts() As String = strItem.Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
            ' An item fails if it is blank (for example, after a trailing comma), has more than
            ' two words, names an unknown column once surrounding brackets are stripped, or has a
            ' second word other than ASC or DESC. For example, "[JobContactTypeID] ASC,
            ' JobContactTypeIsActive" passes, while "JobContactTypeID ASC NULLS" fails.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 _
                OrElse Not astrColumns.Contains(astrParts(0).TrimStart("["c).TrimEnd("]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrParts.Length = 2 AndAlso Not (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then
                ' The whole original string is quoted in the message. The calling routine's
                ' handler wraps this exception again.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The input is returned unchanged, brackets and spacing included, because every item has
        ' already been checked.
        Return strOrderBy
    End Function
End Class
