' Reads rows of the iRecertificationSignage table into typed row, table and data set results, and
' every query selects the same four columns. Each method first builds its SELECT text, optionally
' adding a WHERE clause built from parameter names and an ORDER BY clause passed through
' CheckOrderBy. It then opens its own connection from ApplicationVariables.gConnectionString and
' fills a new result through a SqlDataAdapter, disposing the connection, command and adapter
' before returning. No state is kept between calls. Every failure other than a thread abort,
' including this class's own validation errors, reaches the caller as an ApplicationException that
' names the table and wraps the original exception.
Partial Friend NotInheritable Class clsDbiRecertificationSignage
#Region "Data Access"
#Region "Row"
#Region "GetDataRowLike"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDriRecertificationSignage.
    ''' </summary>
    ''' <param name="aspParams">Params to filter</param>
    ''' <returns>A DataRow</returns>
    '************************************************************************************************
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDriRecertificationSignage
        ' Stays Nothing when no row matches, so callers get Nothing back, not an exception, for an
        ' empty result.
        Dim drResult As clsDriRecertificationSignage = Nothing

        Try

            ' Collects one condition per parameter; they are later joined with AND, so a row must
            ' satisfy every condition to be returned.
            Dim lstWhere As New List(Of String)
            Dim spParam As Data.SqlClient.SqlParameter

            ' No ORDER BY is added here, so when several rows match, which one comes first is left
            ' to the database.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                ' The column name is derived from the parameter name, so the leading '@' is
                ' required. A name without it throws here, before any connection is opened, and
                ' the general Catch below wraps that error like any other.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If
                ' Only String values are compared with LIKE, so '%' and '_' inside them act as
                ' wildcards. For example, @RecertificationSignage with value "Exit%" matches every
                ' row whose RecertificationSignage starts with "Exit". A string with no wildcard
                ' characters behaves as an equality test.
                If TypeOf spParam.Value Is String Then
                    ' Trim strips '@' from both ends, so "@RecertificationSignage" yields
                    ' "[RecertificationSignage] LIKE @RecertificationSignage". The stripped name
                    ' must be a column of iRecertificationSignage, or the server rejects the query
                    ' when it is filled.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Guid, numeric and Boolean values are compared with '='. For example,
                    ' @RecertificationSignageIsActive with True yields
                    ' "[RecertificationSignageIsActive] = @RecertificationSignageIsActive".
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' When no parameters are passed, the ParamArray is an empty array and the list stays
            ' empty. The query then reads the whole table, and the first row returned is the
            ' result.
            If lstWhere.Count > 0 Then
                ' With two parameters the clause reads " WHERE [RecertificationSignage] LIKE
                ' @RecertificationSignage AND [RecertificationSignageOrder] =
                ' @RecertificationSignageOrder".
                strSqlSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' The values travel as command parameters, not as SQL text. The same
                    ' SqlParameter objects are attached to this command's collection, so each call
                    ' should receive newly created parameters.
                    cmCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        ' A temporary typed table receives all matching rows, but only its first
                        ' row is handed back.
                        Using DataTable As New clsDtiRecertificationSignage()
                            daAdapter.Fill(DataTable)
                            If DataTable.Rows.Count > 0 Then
                                ' Any rows after the first are ignored.
                                drResult = DataTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so the general handler below does not wrap it
            ' in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Connection failures, SQL errors from an unknown column name and the '@' check above
            ' all end here. They are wrapped with the table name, and the original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function
#End Region

    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDriRecertificationSignage.
    ''' </summary>
    ''' <param name="guidRecertificationSignageID">RecertificationSignageID Value to filter.</param>
    ''' <returns>A DataRow</returns>
    '************************************************************************************************
    Friend Shared Function GetDataRow(ByVal guidRecertificationSignageID As Guid) As clsDriRecertificationSignage
        ' Same flow as GetDataRowLike, but the only filter is an exact match on
        ' RecertificationSignageID. It returns Nothing when no row has that ID.
        Dim drResult As clsDriRecertificationSignage = Nothing

        Try

            ' The SQL text is fixed with one placeholder, so no part of the statement comes from
            ' the caller.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' AddWithValue infers the parameter type from the Guid argument, so the value
                    ' is sent as a uniqueidentifier.
                    cmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        Using DataTable As New clsDtiRecertificationSignage()
                            daAdapter.Fill(DataTable)
                            ' If the query somehow returns more than one row, only the first is
                            ' kept.
                            If DataTable.Rows.Count > 0 Then
                                drResult = DataTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function
#End Region

#Region "Table"
#Region "GetDataTable"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTable() As clsDtiRecertificationSignage
        ' Remains Nothing only on the exception path, and that path throws. A normal return is
        ' therefore always a table, possibly with zero rows.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            ' Without WHERE or ORDER BY, every row is returned in whatever order the server
            ' produces.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        ' The table is created only after the connection and command succeed. On
                        ' failure nothing is returned, because the method throws.
                        dtResult = New clsDtiRecertificationSignage()
                        ' The connection is already open, and Fill leaves it in the state it found
                        ' it, so the explicit Close below still applies.
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region

    '************************************************************************************************
    ''' <summary>
    ''' Fills a sorted clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiRecertificationSignage
        ' Returns the full table ordered by a caller-supplied expression, which is limited to the
        ' characters that CheckOrderBy accepts.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            ' CheckOrderBy runs while the text is being built, so an invalid expression throws
            ' before a connection is opened. For example, "RecertificationSignageOrder DESC" gives
            ' "... FROM [iRecertificationSignage] ORDER BY RecertificationSignageOrder DESC".
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] ORDER BY " & CheckOrderBy(strOrderBy)

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function

#Region "Fill"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="aspParams">Params to filter</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtiRecertificationSignage
        ' Filters by exact equality on the columns named by the parameters. A call with no
        ' arguments resolves to the parameterless GetDataTable overload, which returns the same
        ' full table.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim spParam As Data.SqlClient.SqlParameter

            ' The base statement receives an optional WHERE clause below but never an ORDER BY.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            ' Parameter names must start with '@'. A failing name throws inside the Try, so the
            ' caller sees it wrapped in an ApplicationException.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If
                ' Unlike the Like variants, every parameter is compared with '=', string values
                ' included. Here a "%" in a value is matched literally rather than as a wildcard.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' No parameters means no WHERE clause, so the whole table is returned.
            If lstWhere.Count > 0 Then
                ' For @RecertificationSignageIsActive = True and @RecertificationSignageOrder = 3,
                ' the clause is " WHERE [RecertificationSignageIsActive] =
                ' @RecertificationSignageIsActive AND [RecertificationSignageOrder] =
                ' @RecertificationSignageOrder".
                strSqlSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' The parameter objects are attached to this command, so a set should be
                    ' passed to only one call.
                    cmCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region

#Region "Fill Sort"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <param name="aspParams">Params to filter</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                                            As clsDtiRecertificationSignage
        ' Combines the equality filter of GetDataTable(ParamArray) with a checked sort. Passing a
        ' Guid as the second argument selects the Guid overload instead of this one.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim spParam As Data.SqlClient.SqlParameter

            ' WHERE and then ORDER BY are appended to this text in that order, which matches the
            ' order SQL requires.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            ' Each name is validated before anything else is appended, so a bad name throws before
            ' the sort expression is checked.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If
                ' Strings are compared with '=' here too, so matching is exact and not a pattern
                ' match.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no filter parameters only the ORDER BY is appended, giving the sorted full
            ' table.
            If lstWhere.Count > 0 Then
                strSqlSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' The sort must follow the WHERE clause. For example, "RecertificationSignage" with
            ' @RecertificationSignageIsActive gives "... WHERE [RecertificationSignageIsActive] =
            ' @RecertificationSignageIsActive ORDER BY RecertificationSignage".
            strSqlSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' Only the filter values are parameterised. The sort expression is part of the
                    ' SQL text, which is why it passes through CheckOrderBy.
                    cmCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region

#Region "Like Fill"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="aspParams">Params to filter</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                                            As clsDtiRecertificationSignage
        ' Returns every matching row rather than only the first, using the same LIKE-or-equals
        ' rules as GetDataRowLike.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim spParam As Data.SqlClient.SqlParameter

            ' No ORDER BY is added, so row order is left to the server.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value. A number passed as text, such
                ' as "3", is a String and is therefore compared with LIKE.
                If TypeOf spParam.Value Is String Then
                    ' For example, @RecertificationSignage with "%Exit%" matches every row whose
                    ' RecertificationSignage contains "Exit" anywhere.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Values of other types, such as a Guid for @RecertificationSignageID, keep an
                    ' exact match.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Without parameters every row is returned, just as with the parameterless
            ' GetDataTable.
            If lstWhere.Count > 0 Then
                strSqlSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' The names and values given to the server are the ones used in the WHERE
                    ' text, so each placeholder has a matching parameter.
                    cmCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region

#Region "Like Fill Sort"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <param name="aspParams">Params to filter</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) _
                                                As clsDtiRecertificationSignage
        ' Same filter rules as GetDataTableLike, followed by a checked ORDER BY clause.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim spParam As Data.SqlClient.SqlParameter

            ' Conditions and the sort clause are appended to this base text in that order.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spParam.ParameterName)
                End If
                ' Strings use LIKE and all other value types use '=', exactly as in
                ' GetDataTableLike.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters the result is the whole table sorted by strOrderBy.
            If lstWhere.Count > 0 Then
                strSqlSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' For example, "RecertificationSignageOrder" with @RecertificationSignage = "A%" gives
            ' "... WHERE [RecertificationSignage] LIKE @RecertificationSignage ORDER BY
            ' RecertificationSignageOrder". An invalid sort expression throws here, before the
            ' connection opens.
            strSqlSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' The sort expression is not a parameter. Only the filter values are added to
                    ' the command.
                    cmCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region

#Region "Fill By ID"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="guidRecertificationSignageID">RecertificationSignageID Value to filter.</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTable(ByVal guidRecertificationSignageID As Guid) As clsDtiRecertificationSignage
        ' Returns a table, not a single row, holding the rows whose RecertificationSignageID
        ' equals the argument. The table is empty when none match.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            ' The statement is fixed apart from the Guid placeholder.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' The Guid is sent as a typed parameter, so its value never becomes part of
                    ' the SQL text.
                    cmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function

    '************************************************************************************************
    ''' <summary>
    ''' Fills a sorted clsDtiRecertificationSignage.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <param name="guidRecertificationSignageID">RecertificationSignageID Value to filter.</param>
    ''' <returns>A DataTable</returns>
    '************************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal guidRecertificationSignageID As Guid) _
                                            As clsDtiRecertificationSignage
        ' Applies the same ID filter as GetDataTable(Guid) and then sorts the result. This
        ' overload is chosen when the second argument is a Guid rather than SqlParameter objects.
        Dim dtResult As clsDtiRecertificationSignage = Nothing

        Try

            ' The sort expression is checked even though the ID filter usually narrows the result
            ' to few rows. An invalid expression throws before connecting.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID ORDER BY " & CheckOrderBy(strOrderBy)

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)
                    ' Only the ID is parameterised. The sort text is already embedded in the
                    ' statement.
                    cmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dtResult = New clsDtiRecertificationSignage()
                        daAdapter.Fill(dtResult)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function
#End Region
#End Region

#Region "Data Set"
#Region "Get"
    '************************************************************************************************
    ''' <summary>
    ''' Fills a clsDsiRecertificationSignage.
    ''' </summary>
    ''' <returns>A DataSet</returns>
    '************************************************************************************************
    Friend Shared Function GetDataSet() As clsDsiRecertificationSignage
        ' Reads the whole table into a typed data set rather than a standalone table, in the order
        ' the server returns rows.
        Dim dsResult As clsDsiRecertificationSignage = Nothing

        Try

            ' Same column list as the table methods, with no filter and no sort.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        ' The data set is created only inside the adapter block. On any failure
                        ' the method throws instead of returning a partial set.
                        dsResult = New clsDsiRecertificationSignage
                        ' The rows go into the data set table named "iRecertificationSignage". If
                        ' the data set holds no table of that name, the adapter creates one.
                        daAdapter.Fill(dsResult, "iRecertificationSignage")
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsResult
    End Function

    '************************************************************************************************
    ''' <summary>
    ''' Fills a sorted clsDsiRecertificationSignage.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <returns>A DataSet</returns>
    '************************************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRecertificationSignage
        ' Same as GetDataSet, but the rows are ordered by a sort expression that CheckOrderBy has
        ' accepted.
        Dim dsResult As clsDsiRecertificationSignage = Nothing

        Try

            ' The sort is checked while the text is built, so a rejected expression throws before
            ' a connection exists.
            Dim strSqlSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] ORDER BY " & CheckOrderBy(strOrderBy)

            Using cnConnection As New Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                Using cmCommand As New Data.SqlClient.SqlCommand(strSqlSelect, cnConnection)

                    Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
                        dsResult = New clsDsiRecertificationSignage
                        ' The table name must stay "iRecertificationSignage" so that the sorted
                        ' rows land in the same data set table as in GetDataSet.
                        daAdapter.Fill(dsResult, "iRecertificationSignage")
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch th As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsResult
    End Function
#End Region

#End Region

#Region "Helpers"
    '************************************************************************************************
    ''' <summary>
    ''' Accepts only column names, brackets, commas, dots and sort directions in a sort expression.
    ''' </summary>
    ''' <param name="strOrderBy">Values to sort by</param>
    ''' <returns>The checked sort expression</returns>
    '************************************************************************************************
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The pattern accepts only word characters, square brackets, whitespace, commas and dots,
        ' and needs at least one of them. So "RecertificationSignageOrder DESC,
        ' [RecertificationSignage]" passes, while text with a quote, semicolon, parenthesis or
        ' hyphen is rejected. Nothing and the empty string also fail. Column names are not
        ' compared with the table, so an unknown name passes here and fails at the server.
        If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]+$") Then
            ' Every caller invokes this inside its own Try, so this exception reaches the caller
            ' wrapped in that caller's ApplicationException.
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' An accepted expression is returned unchanged, without trimming or added brackets, and is
        ' concatenated directly after "ORDER BY ".
        Return strOrderBy
    End Function
#End Region

#End Region


End Class
