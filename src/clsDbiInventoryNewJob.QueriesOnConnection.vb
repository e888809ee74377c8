' Reads rows of the iInventoryNewJob table over a connection the caller supplies, and returns them
' either as a clsDtiInventoryNewJob table or inside a clsDsiInventoryNewJob data set. Every method
' selects the same eight columns. The query is narrowed either by one InventoryNewJobID or by a
' WHERE clause built from the names of caller-supplied SqlParameter objects, and may get an ORDER
' BY clause once CheckedOrderBy has accepted it. A SqlDataAdapter then runs the command and fills
' a new result object. Any failure other than a thread abort reaches the caller as an
' ApplicationException that carries the original error as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewJob

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it as a table.
    '''</summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewJob
        Try
            ' This runs before any SQL is built, because strOrderBy goes into the statement as
            ' text rather than as a parameter. A Nothing, empty or malformed expression throws
            ' here, and the catch below wraps that into an ApplicationException.
            strOrderBy = CheckedOrderBy(strOrderBy)
            ' Collects one condition per parameter. The conditions are joined with AND, so a row
            ' is returned only when every condition holds.
            Dim lststrWhereConditions As New List(Of String)
            ' The column list is fixed, so the result always has these eight columns in this
            ' order, whatever the filter.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' The column to filter on comes from each parameter's name, so callers must name
            ' parameters after columns of iInventoryNewJob. For example, a parameter named
            ' @InventoryNewJobSite with value "North%" yields [InventoryNewJobSite] LIKE
            ' @InventoryNewJobSite. The value itself stays in the parameter and never enters the
            ' SQL text.
            For Each prmParameter As SqlParameter In aspParams
                ' Without the leading '@' the name would not act as a SQL variable in the
                ' generated condition. Such a parameter stops the whole call before any command is
                ' created.
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                ' String values are compared with LIKE, so the caller can put % and _ wildcards in
                ' them. Any other value, including Nothing or DBNull, falls to the '=' branch
                ' because it is not a String.
                If TypeOf prmParameter.Value Is String Then
                    ' Trim removes every '@' from both ends of the name, so @Col and @@Col@ both
                    ' put the column name Col inside the brackets.
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] LIKE " & prmParameter.ParameterName)
                Else
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] = " & prmParameter.ParameterName)
                End If
            Next
            ' With no parameters the list stays empty and no WHERE clause is added, so all rows
            ' are returned in the requested order.
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            ' ORDER BY is appended last because SQL requires it after the WHERE clause.
            strSql &= " ORDER BY " & strOrderBy
            ' The Using blocks dispose the command and the adapter when the method returns or
            ' throws. The connection passed in is not disposed and stays with the caller.
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                ' The same parameter objects named in the conditions are attached to the command,
                ' so each @name in the text has a value. ADO.NET lets a SqlParameter belong to
                ' only one parameter collection at a time, so the same object cannot be passed
                ' twice in one call.
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dtiTable As New clsDtiInventoryNewJob
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. A query that matches nothing
                    ' yields an empty table, not Nothing.
                    dadAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not hidden inside the
            ' ApplicationException below.
            Throw
        Catch Ex As Exception
            ' Every other failure, whether from the parameter check, the sort check or the
            ' database, is wrapped with the table name and the original message. The original
            ' exception is kept as the inner exception, so callers can still reach the SQL error
            ' details.
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it as a table.
    '''</summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobID As Int64) As clsDtiInventoryNewJob
        Try
            ' The ID is the only filter and is always sent as a parameter, so the SQL text never
            ' changes. An ID with no matching row gives an empty table.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Int64 argument, which maps to bigint.
                cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dtiTable As New clsDtiInventoryNewJob
                    dadAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it as a table.
    '''</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobID As Int64) As clsDtiInventoryNewJob
        Try
            strOrderBy = CheckedOrderBy(strOrderBy)
            ' ORDER BY follows a fixed WHERE on one ID here, so the sort only orders the rows that
            ' share that ID.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dtiTable As New clsDtiInventoryNewJob
                    dadAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryNewJob
        Try
            ' With no filter this reads the entire table.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    ' Filling with the source table name "iInventoryNewJob" puts the rows into the
                    ' data set table of that name, so callers look them up by that name. If the
                    ' data set has no such table, the adapter creates one.
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryNewJob
        Try
            ' Unlike the filtered overloads, the sort expression is the only caller-supplied text
            ' in this statement.
            strOrderBy = CheckedOrderBy(strOrderBy)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJob
        Try
            ' Unlike GetDataSetLike, every parameter here becomes an exact '=' comparison, even
            ' for string values, so % or _ in a string is matched literally.
            Dim lststrWhereConditions As New List(Of String)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            For Each prmParameter As SqlParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                ' For example, a parameter @InventoryNewJobNo with value "A100" produces
                ' [InventoryNewJobNo] = @InventoryNewJobNo, and only rows whose number equals A100
                ' exactly are returned.
                lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                    "] = " & prmParameter.ParameterName)
            Next
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                ' The parameters can be attached after the text is complete because the command
                ' resolves the @names only when it executes.
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJob
        Try
            ' Combines the exact-match filter of the overload above with a checked sort, placed in
            ' WHERE-then-ORDER BY order.
            strOrderBy = CheckedOrderBy(strOrderBy)
            Dim lststrWhereConditions As New List(Of String)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            For Each prmParameter As SqlParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                    "] = " & prmParameter.ParameterName)
            Next
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            strSql &= " ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJob
        Try
            Dim lststrWhereConditions As New List(Of String)
            ' Parameters behave as in GetDataTableLikeSort: strings use LIKE and other values use
            ' '='. No ORDER BY is added, so the server does not guarantee any row order.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            For Each prmParameter As SqlParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                If TypeOf prmParameter.Value Is String Then
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] LIKE " & prmParameter.ParameterName)
                Else
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] = " & prmParameter.ParameterName)
                End If
            Next
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJob
        Try
            ' The sort is validated before any parameter name is checked, so a bad sort expression
            ' is reported even when a parameter name is also wrong.
            strOrderBy = CheckedOrderBy(strOrderBy)
            Dim lststrWhereConditions As New List(Of String)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            For Each prmParameter As SqlParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                If TypeOf prmParameter.Value Is String Then
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] LIKE " & prmParameter.ParameterName)
                Else
                    lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                        "] = " & prmParameter.ParameterName)
                End If
            Next
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            strSql &= " ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobID As Int64) As clsDsiInventoryNewJob
        ' Runs the same ID lookup as GetDataTable(connection, ID), but fills a data set instead of
        ' a bare table.
        Try
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobID As Int64) As clsDsiInventoryNewJob
        Try
            strOrderBy = CheckedOrderBy(strOrderBy)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID ORDER BY " & strOrderBy
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobID As Int64) As clsDsiInventoryNewJob
        Try
            ' Runs the same ID lookup as GetDataSet(connection, ID) and returns a data set. Only
            ' the method name in the error message differs.
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetRecord: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    '''<summary>
    '''Retrieve data from table "iInventoryNewJob" and return it in a data set.
    '''</summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJob
        Try
            Dim lststrWhereConditions As New List(Of String)
            Dim strSql As String = "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Builds the same exact-match filter as GetDataSet(connection, parameters). Nothing
            ' here limits the result to one row, so every matching row comes back.
            For Each prmParameter As SqlParameter In aspParams
                If Not prmParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & prmParameter.ParameterName)
                lststrWhereConditions.Add("[" & prmParameter.ParameterName.Trim("@"c) & _
                    "] = " & prmParameter.ParameterName)
            Next
            If lststrWhereConditions.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", lststrWhereConditions.ToArray)
            End If
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using dadAdapter As New SqlDataAdapter(cmdCommand)
                    Dim dsiDataSet As New clsDsiInventoryNewJob
                    dadAdapter.Fill(dsiDataSet, "iInventoryNewJob")
                    Return dsiDataSet
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetRecord: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & Ex.Message, _
                Ex)
        End Try
    End Function

    ''' <summary>
    ''' Accepts a comma-separated ORDER BY list only when each term is a column position or a
    ''' possibly dot-qualified identifier, optionally followed by ASC or DESC, and returns the input
    ''' unchanged. Anything else throws before the text can be concatenated into a query. For
    ''' example, "InventoryNewJobDate DESC, 2" splits into "InventoryNewJobDate DESC" and " 2". Both
    ''' match after trimming, and the original string is returned with its spaces intact.
    ''' </summary>
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
        ' An identifier is either bracketed or plain. Inside brackets, a literal ] must be doubled
        ' as ]], as in [Job]]No]. A plain identifier is a letter or underscore followed by
        ' letters, digits, underscores, @, # or $.
        Const strIdentifier As String = "(?:\[(?:[^\]]|\]\])+\]|[A-Za-z_][\w@#$]*)"
        ' The pattern is anchored with ^ and $, so the whole term must match: a term such as "Col
        ' + 1" fails because '+' fits neither alternative. Dotted parts such as
        ' dbo.InventoryNewJobDate are allowed, and \s+ requires at least one whitespace character
        ' before ASC or DESC.
        Const strTermPattern As String = "^(?:\d+|" & strIdentifier & "(?:\." & strIdentifier & ")*)(?:\s+(?:ASC|DESC))?$"
        ' Nothing is rejected explicitly, because calling Split on it would otherwise raise a less
        ' descriptive NullReferenceException.
        If strOrderBy Is Nothing Then Throw New ArgumentNullException("strOrderBy")
        ' Splitting happens at every comma, including commas inside brackets, so a bracketed name
        ' that contains a comma fails the check. An empty string or a trailing comma yields an
        ' empty term, which matches neither alternative and throws.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Each term is trimmed first, so spaces around commas are allowed. IgnoreCase lets asc
            ' and desc match as well. The message reports the whole original expression rather
            ' than the failing term.
            If Not Regex.IsMatch(strTerm.Trim(), strTermPattern, RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy, "strOrderBy")
            End If
        Next
        ' The caller's own text is returned rather than a rebuilt string, so the exact text that
        ' was checked is what gets inserted into the query.
        Return strOrderBy
    End Function

End Class
