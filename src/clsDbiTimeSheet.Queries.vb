' Reads rows of the iTimeSheet table into typed ADO.NET containers: a single clsDriTimeSheet row,
' a clsDtiTimeSheet table or a clsDsiTimeSheet dataset. Each shared method builds one SELECT over
' the same nine columns. It may append a WHERE clause built from SqlParameter names and an ORDER
' BY clause screened by CheckOrderBy, then opens its own connection from
' ApplicationVariables.gConnectionString and fills the result with a SqlDataAdapter. No state is
' shared between calls, so the methods need no call order. Failures other than a thread abort
' surface as ApplicationException, with the original exception kept as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiTimeSheet
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataRow
    '
    '  Used to retrieve a single row given the assigned ID
    '
    '  Inputs:     guidTimeSheetID - ID of row to be retrieved
    '
    '  Returns:    A populated clsTimeSheet object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataRow(ByVal guidTimeSheetID As System.Guid) As clsDriTimeSheet
        ' Stays Nothing unless the query returns a row, so an ID that matches nothing gives the
        ' caller Nothing rather than an exception.
        Dim driTimeSheet As clsDriTimeSheet = Nothing
        Dim strSQL As String
        Try
            ' The ID goes in as the @TimeSheetID parameter and is never concatenated into the
            ' text, so the statement is always the fixed column list plus this one filter.
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet] WHERE" & _
            " [TimeSheetID] = @TimeSheetID"
            ' A fresh connection is opened for each call and released by the Using block even when
            ' Fill throws; nothing is kept open between calls.
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' Add params
                    dbcCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        ' Filling the typed table rather than a plain DataTable lets the
                        ' assignment below convert Rows(0) to clsDriTimeSheet, so the table must
                        ' produce rows of that type.
                        Using tblCustomers As New clsDtiTimeSheet
                            dbrReader.Fill(tblCustomers)
                            ' When several rows match, only the first in the order the server
                            ' returned them is kept and the rest are dropped.
                            If tblCustomers.Rows.Count > 0 Then
                                driTimeSheet = tblCustomers.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                ' This explicit close runs only on the success path; if an earlier step throws,
                ' the enclosing Using still disposes the connection before control reaches the
                ' Catch.
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            ' The abort is rethrown unchanged so it is not reported to callers as a data-access
            ' error by the general handler below.
            Throw
        Catch ex As Exception
            ' Every other failure, from opening the connection to filling the table, is wrapped.
            ' The method and table name go in front of the original message, and the original
            ' exception is kept as InnerException.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        ' Either the first matching row or Nothing.
        Return driTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTable
    '
    '  Used to retrieve all records from the table.
    '
    '  Returns:    A populated clsTimeSheet data table object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTable() As clsDtiTimeSheet
        ' Unfiltered read: with no WHERE clause, every row of iTimeSheet is loaded into memory in
        ' whatever order the server returns them.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        ' Created only after the command and adapter exist; if anything earlier
                        ' throws, control leaves through the Catch and this variable is never
                        ' returned.
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        ' On success this is never Nothing, though it may hold zero rows.
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTableSort
    '
    '  Used to retrieve all records from the table.
    '
    '  Returns:    A populated clsTimeSheet data table object sorted
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiTimeSheet
        ' Same statement as the unfiltered GetDataTable with a caller-supplied ORDER BY appended
        ' after CheckOrderBy has screened it.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strSQL As String
        Try
            ' The order-by text is concatenated into the statement because column names cannot be
            ' passed as SQL parameters. CheckOrderBy limits it to word characters, whitespace,
            ' commas, dots and square brackets. For example, "[TimeSheetDate] DESC, [JobID]"
            ' passes, while text holding a semicolon, quote or parenthesis is rejected before the
            ' connection is opened.
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet] ORDER BY " & CheckOrderBy(strOrderBy)
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                ' As in every method here, the explicit close covers only the success path, and
                ' the Using still disposes on error.
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected order-by string also ends up here, because CheckOrderBy runs inside the
            ' Try. The caller therefore sees an ApplicationException whose InnerException is the
            ' ArgumentException.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTable
    '
    '  Used to retrieve some records from the table.
    '
    '  Inputs:     aspParams   - List of parameters which will be used to filter out results
    '
    '  Returns:    A populated clsTimeSheet data table object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet
        ' Filtered read: each SqlParameter supplies both the column and the placeholder. A
        ' parameter named "@JobID" becomes the condition "[JobID] = @JobID", and the conditions
        ' are joined with AND, so a row must match all of them.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strWhere As New List(Of String)
        Dim sp As SqlParameter
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            ' Add the parameters passed in to the where clause
            For Each sp In aspParams
                ' The "@" is required because the same name is written into the statement as the
                ' placeholder. A name like "JobID" would produce "[JobID] = JobID", so it is
                ' rejected before any SQL is built or run.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Trim strips "@" from both ends of the name, so "@TaskID" yields column [TaskID].
                ' The column part is taken from the name as given, so a name that is not a column
                ' of iTimeSheet makes the server reject the query, and that error arrives wrapped
                ' by the Catch below.
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' Add the where clause if a where condition has been passed in
            If strWhere.Count > 0 Then
                ' Worked case: the parameters @JobID and @TaskID give " WHERE [JobID] = @JobID AND
                ' [TaskID] = @TaskID". With an empty array, no clause is added and every row is
                ' returned.
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' The parameters are attached only after the text is complete. Their values
                    ' travel separately from the statement, so no value needs quoting or escaping
                    ' here.
                    dbcCommand.Parameters.AddRange(aspParams)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTableSort
    '
    '  Used to retrieve some records from the table.
    '
    '  Inputs:     aspParams   - List of parameters which will be used to filter out results
    '
    '  Returns:    A populated clsTimeSheet data table object sorted
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet
        ' Combines the filtered read with sorting. The WHERE clause is built from the parameters
        ' exactly as in the filtered GetDataTable, then the screened ORDER BY is appended after
        ' it, the order SQL requires.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strWhere As New List(Of String)
        Dim sp As SqlParameter
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            ' Add the parameters passed in to the where clause
            For Each sp In aspParams
                ' Same rule as the other filtered methods: the name doubles as the statement
                ' placeholder, so it must start with "@".
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' Add the where clause if a where condition has been passed in
            If strWhere.Count > 0 Then
                ' With no parameters, the statement goes straight from FROM [iTimeSheet] to ORDER
                ' BY, giving all rows sorted.
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            ' Add on the order by
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)
            ' By the time the connection opens, the statement is final; a bad order-by string has
            ' already thrown and no connection was made.
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' Each parameter's value is bound to the placeholder of the same name written
                    ' into the WHERE clause above.
                    dbcCommand.Parameters.AddRange(aspParams)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wraps both database errors and the ArgumentException from CheckOrderBy, keeping the
            ' original as InnerException.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTableLike
    '
    '  Used to retrieve all records from the table. Uses a "LIKE" comparison instead of 
    '  "=" for string parameters.
    '
    '  Inputs:     aspParams   - List of parameters which will be used to filter out results
    '
    '  Returns:    A populated clsTimeSheet data table object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet
        ' LIKE variant: a parameter whose value is a String is compared with LIKE, and any other
        ' value with "=". Wildcards must be put in the value by the caller, so a string value "A%"
        ' on a text column matches every entry starting with A. A string without % or _ matches
        ' much as equality would.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strWhere As New List(Of String)
        Dim sp As SqlParameter
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            ' Add the parameters passed in to the where clause
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The test is on the runtime type of Value, not on the parameter's declared
                ' SqlDbType. A parameter holding a Guid, Integer or Date therefore always gets
                ' "=", whatever type it was declared with.
                If TypeOf (sp.Value) Is String Then
                    ' For example, "@ItemID" with a String value gives "[ItemID] LIKE @ItemID".
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' For example, "@ContactID" with a Guid value gives "[ContactID] =
                    ' @ContactID".
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' Add the where clause if a where condition has been passed in
            If strWhere.Count > 0 Then
                ' The LIKE and "=" conditions can be mixed freely in one clause because each
                ' parameter is classified on its own before the joining.
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' The values are bound as parameters, so a % inside a value acts as a LIKE
                    ' wildcard but is never read as part of the statement.
                    dbcCommand.Parameters.AddRange(aspParams)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTableLikeSort
    '
    '  Used to retrieve all records from the table. Uses a "LIKE" comparison instead of 
    '  "=" for string parameters.
    '
    '  Inputs:     aspParams   - List of parameters which will be used to filter out results
    '
    '  Returns:    A populated clsTimeSheet data table object sorted
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet
        ' LIKE filtering plus sorting: conditions are built as in GetDataTableLike, then
        ' CheckOrderBy screens the order-by text before it is appended.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strWhere As New List(Of String)
        Dim sp As SqlParameter
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            ' Add the parameters passed in to the where clause
            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' String values give LIKE and all other values give "=", the same per-parameter
                ' choice as in GetDataTableLike.
                If TypeOf (sp.Value) Is String Then
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' Add the where clause if a where condition has been passed in
            If strWhere.Count > 0 Then
                ' The WHERE clause must be complete before the ORDER BY is appended, because SQL
                ' requires that order.
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            ' Add the order by
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)
            ' The connection is opened only after the whole statement has been built and screened.
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    dbcCommand.Parameters.AddRange(aspParams)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            ' An order-by rejection arrives here too, wrapped with the database errors.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTable
    '
    '  Used to retrieve a single record from the table.
    '
    '  Inputs:     guidTimeSheetID - ID of row to be retrieved
    '
    '  Returns:    A populated clsTimeSheet data table object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTable(ByVal guidTimeSheetID As System.Guid) As clsDtiTimeSheet
        ' Same filter as GetDataRow, but the rows are returned as a table, so the caller tests
        ' Rows.Count instead of checking for Nothing.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet] WHERE" & _
            " [TimeSheetID] = @TimeSheetID"
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' Add params
                    dbcCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
                    ' Zero matches yield an empty table rather than Nothing.
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataTableSort
    '
    '  Used to retrieve a single record from the table.
    '
    '  Inputs:     guidTimeSheetID - ID of row to be retrieved
    '
    '  Returns:    A populated clsTimeSheet data table object sorted
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidTimeSheetID As System.Guid) As clsDtiTimeSheet
        ' Filters on the ID, then applies the screened ORDER BY to whatever rows match.
        Dim dtiTimeSheet As clsDtiTimeSheet
        Dim strSQL As String
        Try
            ' The ID is bound as @TimeSheetID, while the order-by text is concatenated after
            ' passing CheckOrderBy.
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet] WHERE" & _
            " [TimeSheetID] = @TimeSheetID ORDER BY " & CheckOrderBy(strOrderBy)
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' Add params
                    dbcCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dtiTimeSheet = New clsDtiTimeSheet
                        ' The rows arrive in the requested sort order.
                        dbrReader.Fill(dtiTimeSheet)
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dtiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataSet
    '
    '  Used to retrieve all records from the table.
    '
    '  Returns:    A populated clsTimeSheet dataset object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataSet() As clsDsiTimeSheet
        ' Dataset variant of the unfiltered read: the same nine columns, returned inside a
        ' clsDsiTimeSheet rather than as a bare table.
        Dim dsiTimeSheet As clsDsiTimeSheet
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dsiTimeSheet = New clsDsiTimeSheet
                        ' Passing the name "iTimeSheet" makes the adapter fill the dataset table
                        ' of that name, creating it if the dataset does not define it. Callers
                        ' should read the rows through that table name.
                        dbrReader.Fill(dsiTimeSheet, "iTimeSheet")
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dsiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataSetSort
    '
    '  Used to retrieve all records from the table.
    '
    '  Returns:    A populated clsTimeSheet dataset object sorted
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTimeSheet
        ' Dataset variant of GetDataTableSort; the order-by text is screened the same way before
        ' it is appended.
        Dim dsiTimeSheet As clsDsiTimeSheet
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet] ORDER BY " & CheckOrderBy(strOrderBy)
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dsiTimeSheet = New clsDsiTimeSheet
                        ' The rows go into the "iTimeSheet" table of the dataset in the requested
                        ' sort order.
                        dbrReader.Fill(dsiTimeSheet, "iTimeSheet")
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected order-by string is wrapped here like a database error.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dsiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.GetDataSet
    '
    '  Used to retrieve some records from the table.
    '
    '  Inputs:     aspParams   - List of parameters which will be used to filter out results
    '
    '  Returns:    A populated clsTimeSheet dataset object
    ' 
    ' ***********************************************************************************
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet
        ' Dataset variant of the filtered read. It uses "=" for every parameter regardless of
        ' value type, unlike the LIKE variants.
        Dim dsiTimeSheet As clsDsiTimeSheet
        Dim strWhere As New List(Of String)
        Dim sp As SqlParameter
        Dim strSQL As String
        Try
            strSQL = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], " & _
            "[TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], " & _
            "[TimeSheetActionID] FROM [iTimeSheet]"
            ' Add the parameters passed in to the where clause
            For Each sp In aspParams
                ' The name doubles as the placeholder, so a missing "@" is rejected before any SQL
                ' is built.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' "@TaskID" becomes "[TaskID] = @TaskID"; Trim removes "@" from both ends of the
                ' name.
                strWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' Add the where clause if a where condition has been passed in
            If strWhere.Count > 0 Then
                ' With no parameters, no WHERE clause is added and the whole table is loaded into
                ' the dataset.
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If
            Using dbcCustom As New SqlConnection(ApplicationVariables.gConnectionString)
                dbcCustom.Open()
                Using dbcCommand As New SqlCommand(strSQL, dbcCustom)
                    ' The values are bound to the placeholders of the same names in the clause
                    ' just built.
                    dbcCommand.Parameters.AddRange(aspParams)
                    Using dbrReader As SqlDataAdapter = New SqlDataAdapter(dbcCommand)
                        dsiTimeSheet = New clsDsiTimeSheet
                        ' The rows go into the dataset table named "iTimeSheet", created if the
                        ' dataset does not define it.
                        dbrReader.Fill(dsiTimeSheet, "iTimeSheet")
                    End Using
                End Using
                dbcCustom.Close()
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
        End Try
        Return dsiTimeSheet
    End Function
    ' ***********************************************************************************
    '  clsDbiTimeSheet.CheckOrderBy
    '
    '  Allows only column names, brackets, commas, dots and spaces in an ORDER BY clause
    '
    ' ***********************************************************************************
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The pattern is anchored at both ends and uses "*", so every character must be in the
        ' allowed set and an empty string passes. \w covers letters, digits and underscore, which
        ' lets keywords such as ASC and DESC through.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s,\.\[\]]*$") Then
            ' The rejected text is included in the message. Every caller invokes this check inside
            ' its own Try, so the exception reaches outside code wrapped in an
            ' ApplicationException.
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' Returned exactly as given, with no quoting or bracketing added, so a column name
        ' containing a space must already be written in square brackets by the caller.
        Return strOrderBy
    End Function
End Class
