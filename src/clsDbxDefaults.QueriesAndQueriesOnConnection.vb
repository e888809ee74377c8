Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxDefaults

#Region " GetDataSet Overloads "
    ''' <summary>
    ''' Populates a strongly-typed dataset from records in the xDefaults table in the database.
    ''' If omitted, WHERE and ORDER BY clauses are automatically built based on function arguments.
    ''' </summary>
    ''' <param name="strOrderBy">Indicates the order in which records should be returned. If omitted, records are in normal table order.</param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxDefaults
        Dim dsxDefaults As clsDsxDefaults

        ' Every failure in this block leaves as an ApplicationException that keeps the original as
        ' InnerException. That includes the missing '@' check and the sort-order check. Only
        ' ThreadAbortException passes through unchanged.
        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            ' With an empty parameter array no WHERE clause is added and the whole table is read.
            ' Otherwise each parameter adds one criterion, and all criteria must hold because they
            ' are joined with AND.
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The parameter name does two jobs. With the '@' trimmed from both ends it becomes
                ' the bracketed column name, and unchanged it is the placeholder, so "@DefaultKey"
                ' yields "[DefaultKey] LIKE @DefaultKey". Its text goes into the SQL as written,
                ' so it must name a column of xDefaults.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values are compared with LIKE, so % and _ inside them act as wildcards.
                ' Passing "Tax%" matches every key that starts with Tax. Every other value type,
                ' DBNull included, is compared with '=', and under the default ANSI_NULLS setting
                ' '= NULL' matches no row.
                If TypeOf (spParam.Value) Is String Then
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")
            'Apply ORDER BY criteria
            If Not String.IsNullOrEmpty(strOrderBy) Then
                ' ORDER BY cannot be sent as a parameter, so the sort text is appended exactly as
                ' given and must pass IsValidOrderBy first. The ArgumentException thrown here is
                ' caught by the handler below and rewrapped as an ApplicationException, so callers
                ' never receive the ArgumentException itself.
                If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
                strSelect &= " ORDER BY " & strOrderBy
            End If

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                ' The caller's parameter objects are added to this command. A SqlParameter can
                ' belong to only one parameter collection at a time, so each call needs newly
                ' created parameter objects.
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the params back in, if any
                    cmdSelect.Parameters.AddRange(aspParams)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        ' Filling under the name "xDefaults" loads the rows into the typed table
                        ' of that name. When nothing matches, the dataset is returned empty, never
                        ' Nothing.
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            ' This handler is listed before the general one so that a thread abort is rethrown as
            ' is and never wrapped into an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception's message is appended and the exception is kept as
            ' InnerException, so the database error text reaches the caller.
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Populates a strongly-typed dataset with the xDefaults record identified by its primary key.
    ''' </summary>
    ''' <param name="lngDefaultID">The unique id for the record you wish to retrieve.</param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal lngDefaultID As Long) As clsDsxDefaults
        'lngDefaultID() indicates the record to retrieve as identified by its primary key.
        Dim dsxDefaults As clsDsxDefaults

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                ' AddWithValue infers the SQL type from the Long argument, so the id is sent as
                ' bigint.
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the @DefaultID parameter
                    cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        ' DefaultID is the primary key, so the dataset holds zero or one row, and
                        ' an unknown id leaves it empty.
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Populates a strongly-typed dataset from one or more records in the xDefaults table in the database.
    ''' Results can be sorted by passing in one or more sort columns to the strOrderBy arguments. You can also choose
    ''' to omit the sort order altogether by passing in an empty string.
    ''' </summary>
    ''' <param name="strOrderBy">Indicates the order in which records should be returned. If omitted, records are in normal table order.</param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngDefaultID As Long) As clsDsxDefaults
        'lngDefaultID() indicates the record to retrieve as identified by its primary key.
        Dim dsxDefaults As clsDsxDefaults

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] WHERE [DefaultID] = @DefaultID"
            'Apply ORDER BY criteria
            If Not String.IsNullOrEmpty(strOrderBy) Then
                ' The sort text is appended verbatim, as in GetDataSetLikeSort. A rejected value
                ' surfaces as an ApplicationException through the handler below.
                If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
                strSelect &= " ORDER BY " & strOrderBy
            End If

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the @DefaultID parameter
                    cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataSet: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " GetRecord Overloads "
    ''' <summary>
    ''' Retrieves a strongly-typed dataset containing a single record based on a primary key.
    ''' </summary>
    ''' <param name="lngDefaultID">The unique id for the record you wish to retrieve.</param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal lngDefaultID As Long) As clsDsxDefaults
        'lngDefaultID() indicates the record to retrieve as identified by its primary key.
        Dim dsxDefaults As clsDsxDefaults

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the @DefaultID parameter
                    cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        ' This holds at most one row because DefaultID is the primary key. An
                        ' unknown id gives an empty dataset rather than Nothing.
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetRecord: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed dataset containing a single record based on an arbitrary search.  
    ''' Converts a parameter array of SqlClient.SqlParameter() into a dataset with 
    ''' a single record based on those parameters. Searches are strictly based
    ''' on equality matches. To search using an operator other than equals, or
    ''' using RIGHT JOINs, build the SELECT query not in SQL. This function is 
    ''' best used for searching for a specific record based on a semantic key.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks>For the parameter array parameter, use syntax like this: New SqlClient.sqlParameter("@DefaultID", DefaultID).
    ''' More commonly, you use the convenience method in clsFbaDb: New clsFbaDb.Parameter("@DefaultID", DefaultID).
    ''' This method is designed to work strictly with built-in data types and simple equality tests. For more flexibility, 
    ''' construct the select statement and filling the data set manually.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxDefaults
        Dim dsxDefaults As clsDsxDefaults

        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every value, strings included, is matched with '='. The dataset receives every
                ' matching row, so it holds a single record only when the parameters form a unique
                ' key.
                astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the params back in, if any
                    cmdSelect.Parameters.AddRange(aspParams)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetRecord: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates and populates a strongly typed dataset with one or more records that satisfy the search criteria.
    ''' Converts a parameter array of SqlClient.SqlParameter() into a dataset 
    ''' based on those parameters. String values are matched with LIKE, all
    ''' other values with equality. To search using other operators, or
    ''' using RIGHT JOINs, build the SELECT query not in SQL. This function is 
    ''' best used for searching for a specific record based on a semantic key.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns>A strongly typed xDefaults dataset</returns>
    ''' <remarks>For the parameter array parameter, use syntax like this: New SqlClient.sqlParameter("@DefaultID", DefaultID).
    ''' More commonly, you use the convenience method in clsFbaDb: New clsFbaDb.Parameter("@DefaultID", DefaultID).
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxDefaults
        Dim dsxDefaults As clsDsxDefaults

        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings use LIKE and other types use '=', as in GetDataSetLikeSort. A pattern
                ' value can therefore fill the dataset with many rows.
                If TypeOf (spParam.Value) Is String Then
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")

            'Establish a connection to the database, create the data set and
            'fill it through the data adapter
            Using cnSql As New Data.SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, cnSql)
                    'Add the params back in, if any
                    cmdSelect.Parameters.AddRange(aspParams)
                    'Fill the data set
                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dsxDefaults = New clsDsxDefaults
                        daAdapter.Fill(dsxDefaults, "xDefaults")
                    End Using
                End Using
                cnSql.Close()
            End Using

            'Return the data set
            Return dsxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetRecord: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetDataRow Overloads "
    ''' <summary>
    ''' Returns the first matching record in a table.
    ''' </summary>
    ''' <param name="scConnection">The database connection to use</param>
    ''' <returns>A record in the specified table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDbxDefaults.clsDrxDefaults
        ' This stays Nothing when no row is found, so callers must check for Nothing before using
        ' the result.
        Dim drxDefaults As clsDbxDefaults.clsDrxDefaults = Nothing

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                ' The caller owns scConnection, and it is neither opened nor disposed here. If it
                ' is closed, Fill opens it and closes it again afterward. If it is open, it stays
                ' open.
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    ' The typed table creates clsDrxDefaults rows, which is why the cast below
                    ' holds. The returned row stays attached to this table after the Using block
                    ' ends, and all rows other than the first are discarded.
                    Using dtxDefaults As New clsDbxDefaults.clsDtxDefaults
                        daAdapter.Fill(dtxDefaults)
                        ' Without ORDER BY the server decides which row comes first, so this
                        ' overload returns an arbitrary record of the table. It returns Nothing
                        ' when the table is empty.
                        If dtxDefaults.Rows.Count > 0 Then _
                         drxDefaults = CType(dtxDefaults.Rows(0), clsDrxDefaults)
                    End Using
                End Using
            End Using

            'Return the data row
            Return drxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first matching record based on the search criteria in the argument list.
    ''' </summary>
    ''' <returns>A record in the specified table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxDefaults.clsDrxDefaults
        Dim drxDefaults As clsDbxDefaults.clsDrxDefaults = Nothing

        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Matching here is by equality only. When several rows match, only the first row
                ' the server returns is kept, and without ORDER BY that choice is arbitrary.
                astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                'Add the params back in, if any
                cmdSelect.Parameters.AddRange(aspParams)
                'Fill the data table
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtxDefaults As New clsDbxDefaults.clsDtxDefaults
                        daAdapter.Fill(dtxDefaults)
                        ' When the table is empty, drxDefaults keeps its initial Nothing.
                        If dtxDefaults.Rows.Count > 0 Then _
                         drxDefaults = CType(dtxDefaults.Rows(0), clsDrxDefaults)
                    End Using
                End Using
            End Using

            'Return the data row
            Return drxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first matching record based on the search criteria in the argument list.
    ''' </summary>
    ''' <returns>A record in the specified table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxDefaults.clsDrxDefaults
        ' This stays Nothing when no row matches the criteria.
        Dim drxDefaults As clsDbxDefaults.clsDrxDefaults = Nothing

        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings use LIKE, so a pattern can match several rows. Only the first row
                ' returned is kept, and without ORDER BY it is arbitrary.
                If TypeOf (spParam.Value) Is String Then
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                'Add the params back in, if any
                cmdSelect.Parameters.AddRange(aspParams)
                'Fill the data table
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtxDefaults As New clsDbxDefaults.clsDtxDefaults
                        daAdapter.Fill(dtxDefaults)
                        If dtxDefaults.Rows.Count > 0 Then _
                         drxDefaults = CType(dtxDefaults.Rows(0), clsDrxDefaults)
                    End Using
                End Using
            End Using

            'Return the data row
            Return drxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a single record based on a primary key.
    ''' </summary>
    ''' <param name="scConnection">The database connection to use</param>
    ''' <param name="lngDefaultID">The unique id for the record you wish to retrieve.</param>
    ''' <returns>A record in the specified table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal lngDefaultID As Long) As clsDbxDefaults.clsDrxDefaults
        'lngDefaultID() indicates the record to retrieve as identified by its primary key.
        Dim drxDefaults As clsDbxDefaults.clsDrxDefaults = Nothing

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

            'Fill the data table
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                'Add the @DefaultID parameter
                cmdSelect.Parameters.AddWithValue("@DefaultID", lngDefaultID)
                ' The caller owns scConnection. Fill opens a closed connection and closes it again
                ' afterward, and it leaves an open connection open.
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtxDefaults As New clsDbxDefaults.clsDtxDefaults
                        daAdapter.Fill(dtxDefaults)
                        ' DefaultID is the primary key, so at most one row can be found. An
                        ' unknown id returns Nothing.
                        If dtxDefaults.Rows.Count > 0 Then _
                         drxDefaults = CType(dtxDefaults.Rows(0), clsDrxDefaults)
                    End Using
                End Using
            End Using

            'Return the data row
            Return drxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " GetDataTable Overloads "
    ''' <summary>
    ''' Returns a table containing one or more records from the xDefaults table.
    ''' </summary>
    ''' <param name="scConnection">The database connection to use</param>
    ''' <returns>A table containing one output column for each field in xDefaults</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDbxDefaults.clsDtxDefaults
        Dim dtxDefaults As clsDtxDefaults

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                ' The caller owns scConnection and it is not disposed here. Fill opens a closed
                ' connection only for the duration of the read.
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    dtxDefaults = New clsDtxDefaults
                    ' The returned table may be empty but is never Nothing.
                    daAdapter.Fill(dtxDefaults)
                End Using
            End Using

            'Return the table
            Return dtxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a table containing one or more records from the xDefaults table. Resulting rows are sorted as as indicated in the strOrderBy argument.
    ''' </summary>
    ''' <param name="scConnection">The database connection to use</param>
    ''' <returns>A table containing one output column for each field in xDefaults</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDbxDefaults.clsDtxDefaults
        Dim dtxDefaults As clsDtxDefaults

        Try
            'Build the basic select statement with field alias
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Apply ORDER BY criteria
            If Not String.IsNullOrEmpty(strOrderBy) Then
                ' The sort text is appended verbatim after this check. A rejected value reaches
                ' the caller as an ApplicationException, not an ArgumentException.
                If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
                strSelect &= " ORDER BY " & strOrderBy
            End If

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    dtxDefaults = New clsDtxDefaults
                    ' When strOrderBy is Nothing or empty, the rows come back in whatever order
                    ' the server returns them.
                    daAdapter.Fill(dtxDefaults)
                End Using
            End Using

            'Return the data set
            Return dtxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a table containing one or more records from the xDefaults table based on the search criteria in the argument list.
    ''' </summary>
    ''' <param name="scConnection">The database connection to use</param>
    ''' <returns>A table containing one output column for each field in xDefaults</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxDefaults.clsDtxDefaults
        Dim dtxDefaults As clsDtxDefaults

        Try
            'Build the basic select statement with field alias
            Dim astrCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"
            'Add criteria based on not-null parameters
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' A name without '@' could not act as a placeholder, so it is rejected before any
                ' SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every value is matched with '=', and with no parameters the whole table is
                ' returned.
                astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Apply WHERE criteria
            If astrCriteria.Count > 0 Then _
                strSelect &= " WHERE " & Join(astrCriteria.ToArray(), " AND ")

            'Create the data table and
            'fill it through the data adapter
            Using cmdSelect As New Data.SqlClient.SqlCommand(strSelect, scConnection)
                'Add the params back in, if any
                cmdSelect.Parameters.AddRange(aspParams)
                'Fill the data set
                Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmdSelect)
                    dtxDefaults = New clsDtxDefaults
                    daAdapter.Fill(dtxDefaults)
                End Using
            End Using

            'Return the data set
            Return dtxDefaults

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxDefaults.GetDataTable: Error retrieving data from table ""xDefaults"": " & ex.Message, ex)
        End Try

    End Function


#End Region

    ''' <summary>
    ''' Checks that a sort order holds only column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean
        ' Accepts a comma-separated list of names made of word characters, each optionally in
        ' square brackets and optionally followed by ASC or DESC, in any letter case and with any
        ' whitespace. For example "DefaultKey, [DefaultID] desc" passes, while "LEN(DefaultKey)"
        ' or "dbo.DefaultKey" fails. Whether the column exists is not checked here, so an unknown
        ' name only fails when the query runs.
        Return Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)
    End Function

End Class
