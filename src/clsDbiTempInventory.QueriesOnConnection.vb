' Reads rows of the iTempInventory table (TempInventoryID, InventoryID, TempInventorySelected)
' over a connection the caller supplies, returning them either in a clsDtiTempInventory or in a
' table named "iTempInventory" inside a clsDsiTempInventory. Each public overload builds a SELECT
' from three pieces, in this order: the fixed column list, an optional WHERE clause (built from
' the caller's SqlParameters, or from the single TempInventoryID key), and, for the Sort variants,
' an ORDER BY clause that CheckTempInventoryOrderBy must accept first. The Like variants differ
' only in using LIKE for string-valued parameters. Every overload runs the SQL through a
' SqlDataAdapter and disposes the command and adapter but never the connection. Every overload
' rethrows ThreadAbortException untouched and wraps any other failure, including a rejected sort
' order, in an ApplicationException that keeps the original as the inner exception.
Partial Friend NotInheritable Class clsDbiTempInventory
#Region "Enums, Structures and Classes"
#End Region

#Region "Constants"
#End Region

#Region "Member Variables"
#End Region

#Region "Properties"
#End Region

#Region "Constructors and Finalizer"
#End Region

#Region "Methods"

#Region "Data Retrieval Methods"

    ''' <summary>
    ''' Guards the only part of the SQL that is concatenated rather than parameterised. Each Sort
    ''' overload appends the returned text directly after "ORDER BY", so this check runs before any
    ''' command is created. A Nothing argument fails on Split, and that exception is then wrapped by
    ''' the caller's handler.
    ''' </summary>
    Private Shared Function CheckTempInventoryOrderBy(ByVal strOrderBy As String) As String

        ' Only allow sorting by the table's own columns
        For Each strPart As String In strOrderBy.Split(","c)
            ' Each comma-separated piece must be exactly one of the three columns, with optional
            ' square brackets, an optional "iTempInventory." prefix and an optional ASC or DESC,
            ' in any letter case. For example, "InventoryID DESC,
            ' [iTempInventory].[TempInventoryID]" passes both pieces. "InventoryID,
            ' LEN(InventoryID)" fails on its second piece. An empty string fails because its
            ' single empty piece names no column.
            If Not Text.RegularExpressions.Regex.IsMatch(strPart, "^\s*(\[?iTempInventory\]?\.)?\[?(TempInventoryID|InventoryID|TempInventorySelected)\]?(\s+(ASC|DESC))?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' The message holds the whole original string rather than the failing piece.
                ' Inside a Sort overload this exception is wrapped again with that overload's
                ' prefix.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The input is returned unchanged, spacing and case included, so the SQL gets exactly what
        ' the caller wrote.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Filters by equality on any number of columns, one per parameter, with each parameter's name
    ''' doubling as the column name. With no parameters it returns every row of the table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            ' The column list is fixed, so the returned table always has these three columns in
            ' this order, whatever the filter.
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            ' Clauses are built in the order the parameters were passed. Since they are all joined
            ' with AND, that order does not change the result.
            For Each objParam As SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the same name is used both as the SQL
                ' placeholder and, once stripped, as the column name. Throwing here skips the
                ' query entirely, and the outer handler wraps this exception as well.
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' For example, "@InventoryID" becomes "[InventoryID] = @InventoryID". Trim removes
                ' "@" from both ends, so a name such as "@X@" would yield column [X] and
                ' placeholder "@X@". A name that matches no column only fails when SQL Server runs
                ' the query. Equality never matches NULL column values, so a DBNull value returns
                ' no rows under the default ANSI null handling.
                arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            ' With two parameters the statement ends in "WHERE [InventoryID] = @InventoryID AND
            ' [TempInventorySelected] = @TempInventorySelected". With none, no WHERE is added at
            ' all.
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects themselves are attached to this command, and a
                ' SqlParameter may belong to only one SqlParameterCollection at a time. Because of
                ' that, the same objects are not meant to be passed to a second query.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
                    ' afterwards, but leaves an already open connection open. The caller therefore
                    ' controls the connection state and lifetime. An empty result still returns an
                    ' empty, non-null table.
                    adpAdapter.Fill(dtiTempInventory)
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            ' Rethrowing here keeps a thread abort from being caught by the general handler below
            ' and wrapped into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure is reported with the table name and the inner message, and the
            ' original exception is kept as InnerException for its stack trace and SQL error
            ' details.
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The same equality filter as GetDataTable, plus an ORDER BY built from strOrderBy. The sort
    ''' text is validated only after the WHERE clause is built, so a bad sort order still throws
    ''' before the database is contacted.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            ' The WHERE clause has to come before the ORDER BY that is appended next. Swapping the
            ' two steps would produce invalid SQL.
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    adpAdapter.Fill(dtiTempInventory)
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like GetDataTable, except that string values are matched with LIKE. Callers can therefore
    ''' pass SQL wildcards inside the parameter values rather than in the SQL text.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' The operator is chosen from the runtime type of Value, not from the parameter's
                ' SqlDbType. A parameter whose Value is Nothing or DBNull.Value is not a String
                ' and gets "=".
                If TypeOf objParam.Value Is String Then
                    ' For example, "@InventoryID" holding the string "12%" becomes "[InventoryID]
                    ' LIKE @InventoryID" and matches any value starting with 12. A string without
                    ' % or _ matches roughly as equality would.
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    ' Numbers, booleans and other non-string values keep exact equality, as in
                    ' GetDataTable.
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    adpAdapter.Fill(dtiTempInventory)
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filter of GetDataTableLike with the validated ORDER BY of
    ''' GetDataTableSort. The clauses are built in the same order: WHERE first, then ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' String values use LIKE and all other values use "=", as in GetDataTableLike. A
                ' mix of both operators can therefore appear in one WHERE clause.
                If TypeOf objParam.Value Is String Then
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    adpAdapter.Fill(dtiTempInventory)
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup that fixes the filter to TempInventoryID and so needs no name checks. It returns
    ''' an empty table when no row carries that ID.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngTempInventoryID As Long) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, based on the primary key(s)
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]" & _
                                   " WHERE [TempInventoryID] = @TempInventoryID"

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so the placeholder is
                ' sent as a 64-bit integer.
                cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    adpAdapter.Fill(dtiTempInventory)
                    ' The table holds whatever rows match the ID. Callers check its row count
                    ' instead of expecting an exception when nothing is found.
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The key lookup of the previous overload with an ORDER BY appended. The sort text must still
    ''' pass CheckTempInventoryOrderBy even though the key filter narrows the rows.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngTempInventoryID As Long) _
                                     As clsDtiTempInventory

        ' Retrieve data from the database into a datatable, based on the primary key(s)
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]" & _
                                   " WHERE [TempInventoryID] = @TempInventoryID"

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                ' The ID is bound only after the ORDER BY is appended. This is fine because the
                ' placeholder sits in the fixed WHERE text, not in the sort text.
                cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the datatable
                    Dim dtiTempInventory As New clsDtiTempInventory
                    adpAdapter.Fill(dtiTempInventory)
                    Return dtiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in a new clsDsiTempInventory, with no filter and no
    ''' guaranteed row order.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiTempInventory

        ' Retrieve data from the database
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    ' Passing "iTempInventory" as the source table name makes Fill put the rows
                    ' into the dataset table of that name, creating it if the dataset does not
                    ' already define one. Code that reads the result by table name relies on this
                    ' string.
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The unfiltered read with a validated ORDER BY. A rejected sort order surfaces as an
    ''' ApplicationException carrying the GetDataSet prefix.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiTempInventory

        ' Retrieve data from the database
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset counterpart of the parameter-filtered GetDataTable. It applies the same "@"
    ''' requirement and the same name-equals-column rule, and it joins the clauses with AND.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' Builds the same "[Column] = @Column" clause as the table version. Any change to
                ' how clauses are built has to be made in both copies.
                arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset counterpart of GetDataTableSort: equality filter first, then the validated ORDER BY,
    ''' filled into the "iTempInventory" table of a new dataset.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset counterpart of GetDataTableLike. String-valued parameters become LIKE comparisons
    ''' and every other value an equality comparison.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' For example, a string "%A" on "@X" gives "[X] LIKE @X", while the Long 5 on
                ' "@TempInventoryID" gives "[TempInventoryID] = @TempInventoryID".
                If TypeOf objParam.Value Is String Then
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset counterpart of GetDataTableLikeSort: the LIKE-for-strings WHERE clause, then the
    ''' validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, filtered by the given search parameters
        Try

            ' Build a list of SQL parameter where clauses
            Dim arrWhereClauses As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            For Each objParam As SqlClient.SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                If TypeOf objParam.Value Is String Then
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)
                Else
                    arrWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)
                End If
            Next
            If arrWhereClauses.Count > 0 Then
                strSQL &= (" WHERE " & Join(arrWhereClauses.ToArray, " AND "))
            End If

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup that returns its zero or more matching rows inside the "iTempInventory" table of
    ''' a new dataset rather than as a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngTempInventoryID As Long) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, based on the primary key(s)
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]" & _
                                   " WHERE [TempInventoryID] = @TempInventoryID"

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    ' The table name must be the same as in the other GetDataSet overloads, so
                    ' callers can read every result the same way.
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup into a dataset with a validated ORDER BY appended after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngTempInventoryID As Long) _
                                     As clsDsiTempInventory

        ' Retrieve data from the database into a dataset, based on the primary key(s)
        Try

            ' Build the SQL command
            Dim strSQL As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]" & _
                                   " WHERE [TempInventoryID] = @TempInventoryID"

            ' Sort the data
            strSQL &= " ORDER BY " & CheckTempInventoryOrderBy(strOrderBy)

            ' Run the command and get the data
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Fill the dataset
                    Dim dsiTempInventory As New clsDsiTempInventory
                    adpAdapter.Fill(dsiTempInventory, "iTempInventory")
                    Return dsiTempInventory
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw
        Catch ex As Exception
            ' A failure anywhere, including the sort-order check, reaches the caller as one
            ' ApplicationException whose InnerException holds the original error.
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#End Region

End Class
