' Reads rows of the iInventoryMove table from SQL Server into typed containers. GetDataTableSort
' fills a clsDtiInventoryMove directly, and every other method fills the "iInventoryMove" table of
' a clsDsiInventoryMove data set. Every query selects the same seven columns and changes only its
' WHERE and ORDER BY parts. Those parts are built from an ID, from caller-supplied SqlParameters
' whose names become column names, or from a sort string that must first pass CheckedOrderByClause
' against astrSortColumns. Each method opens its own connection from
' ApplicationVariables.gConnectionString, so no connection or state is shared between calls.
' Failures other than thread aborts reach the caller as ApplicationException, with the original
' exception kept as InnerException.
Partial Friend NotInheritable Class clsDbiInventoryMove

    ''' <summary>
    ''' Lists the columns accepted in a sort term; they match the select list of every query below.
    ''' Matching against the list ignores case, so "inventorymovesitename" also passes.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"InventoryMoveID", "InventoryMoveDate", "InventoryMoveUserName", "InventoryMoveInventoryID", "InventoryMoveQty", "inventoryMoveSiteName", "InventoryMoveLocationName"}

    ''' <summary>
    ''' Validates a caller's ORDER BY text and returns it unchanged, so the caller's own spelling,
    ''' brackets and spacing reach the SQL. Each comma-separated term must be one listed column,
    ''' optionally bracketed, followed optionally by ASC or DESC. For example "[InventoryMoveDate]
    ''' desc, InventoryMoveQty" passes, while "InventoryMoveQty DESC NULLS" fails because it has
    ''' three parts. Every caller runs it inside its Try, so an ArgumentException thrown here
    ''' reaches the caller wrapped in ApplicationException.
    ''' </summary>
    Private Shared Function CheckedOrderByClause(ByVal strOrderBy As String) As String
        ' Nothing is rejected outright. An empty string gets past this check but fails below,
        ' because splitting it yields one empty term with no parts.
        If (strOrderBy Is Nothing) Then Throw New ArgumentNullException("strOrderBy")
        ' Because the text is split on commas, a trailing or doubled comma, as in
        ' "InventoryMoveQty,", produces an empty term that is then rejected.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splits on space, tab, CR and LF, so a term written across several lines still breaks
            ' into a column and a direction. RemoveEmptyEntries collapses runs of whitespace.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means an empty term. More than two parts means extra words such as a
            ' second keyword or an expression, and neither is accepted.
            If (astrParts.Length < 1 OrElse astrParts.Length > 2) Then Throw New ArgumentException("Invalid sort expression: " & strTerm)
            Dim strColumn As String = astrParts(0)
            ' Strips one pair of enclosing brackets, so "[InventoryMoveQty]" is checked as
            ' "InventoryMoveQty". The length test leaves "[]" as it is, and it then fails the
            ' lookup.
            If (strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]")) Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' Only listed names pass. The error message quotes the term as the caller wrote it,
            ' brackets included.
            If (Not Array.Exists(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))) Then Throw New ArgumentException("Unknown sort column: " & astrParts(0))
            ' The direction, when present, must be exactly ASC or DESC in any letter case.
            If (astrParts.Length = 2 AndAlso Not (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
        Next
        ' Returns the original input rather than a rebuilt string. Splicing it into SQL relies on
        ' every term having passed the checks above.
        Return strOrderBy
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get by " strOrderBy ")
    ' *
    ' * Primary Key:	[InventoryMoveID] = @InventoryMoveID
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryMoveID As Long) As clsDtiInventoryMove
        ' Loads the rows whose InventoryMoveID equals lngInventoryMoveID into a new
        ' clsDtiInventoryMove, ordered by the checked sort text. Because the ID is fixed, ordering
        ' only matters where several rows share that ID.
        Try

            ' The sort text is checked while the statement is built, inside the Try, so a bad sort
            ' term fails before any connection is opened.
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove] " &
                                                  "WHERE [InventoryMoveID] = @InventoryMoveID " &
                                                  "ORDER BY " & CheckedOrderByClause(strOrderBy)

            ' Opens a fresh connection for each call. The Using block disposes it even when Open,
            ' the command or Fill throws.
            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before Fill, so the adapter uses it as it is and leaves
                ' it open for the explicit Close below.
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    ' The Long is sent as a BigInt parameter, which keeps the ID value out of the
                    ' SQL text.
                    nccSQLCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)


                    ' The adapter takes the command as its select command and is disposed before
                    ' the command and the connection.
                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        ' Assigning to the function name sets the return value. It is only
                        ' returned if Fill completes, because any failure leaves through the
                        ' Catch.
                        GetDataTableSort = New clsDtiInventoryMove
                        ' Fill runs the SELECT and loads the rows into the typed table. When no
                        ' row matches, the result is an empty table, not Nothing.
                        nadDataAdapter.Fill(GetDataTableSort)
                    End Using

                End Using

                ' Closes the connection on the success path; on failure, End Using closes it
                ' instead.
                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unchanged, so the general handler below does not wrap
            ' them.
            Throw

        Catch ex As Exception
            ' Every other failure, including the ArgumentException from CheckedOrderByClause, is
            ' wrapped with the table name and the original message, and the original is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get)
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSet() As clsDsiInventoryMove
        ' Loads every row of iInventoryMove into a new data set, with no filter and no ORDER BY,
        ' so row order is whatever the server returns.
        Try

            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSet = New clsDsiInventoryMove
                        ' Rows go into the data set's table named "iInventoryMove". If the data
                        ' set does not already define that table, Fill creates one by that name.
                        nadDataAdapter.Fill(GetDataSet, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get by " strOrderBy ")
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryMove
        ' Does the same full-table read as GetDataSet but ordered by the checked sort text. For
        ' example, "InventoryMoveDate DESC" lists the newest moves first.
        Try

            ' The sort check runs while the string is built, before the connection is opened.
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove] " &
                                                  "ORDER BY " & CheckedOrderByClause(strOrderBy)

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSetSort = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSetSort, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get)
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        ' Loads the rows that match every supplied parameter by equality. Each parameter's name,
        ' minus the '@', is used as the column name, so "@InventoryMoveQty" with value 5 gives
        ' "WHERE [InventoryMoveQty] = @InventoryMoveQty".
        Try
            ' Collects one condition per parameter. The conditions are joined with AND, so a row
            ' is returned only when all of them hold.
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                ' The name must start with '@' because that same name serves as the placeholder in
                ' the SQL and as the key that binds the value.
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, and the result is placed
                    ' between brackets as it stands. The name must therefore match a column as the
                    ' database knows it, or the query fails when it runs.
                    alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next

            ' With no parameters the WHERE keyword is left out entirely, and the query returns
            ' every row.
            If (alWhereConditions.Count > 0) Then
                ' Join is the Visual Basic string function. Two parameters yield " WHERE
                ' [InventoryMoveQty] = @InventoryMoveQty AND [inventoryMoveSiteName] =
                ' @inventoryMoveSiteName".
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    ' Binds the same parameter objects that named the conditions above. A
                    ' SqlParameter can belong to only one command's collection at a time, so
                    ' callers need fresh parameter objects for each call.
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSet = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSet, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get by " strOrderBy ")
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        ' Applies the same equality filter as the ParamArray GetDataSet, then an ORDER BY. The
        ' sort text comes first in the argument list because the parameters form the trailing
        ' ParamArray.
        Try
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next

            If (alWhereConditions.Count > 0) Then
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only once the conditions
            ' are in place. A bad sort term throws here, before the connection opens.
            strSQLStatement &= " ORDER BY " & CheckedOrderByClause(strOrderBy)

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSetSort = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSetSort, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get via Like)
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        ' Works like the equality filter, except that parameters whose Value is a String are
        ' compared with LIKE. The caller puts any % or _ wildcards in the value itself; for
        ' example, "@InventoryMoveUserName" set to "J%" matches user names that start with J.
        Try
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    ' The operator depends only on the value's runtime type. A String uses LIKE;
                    ' anything else, including a Value of Nothing or DBNull, uses =. A string
                    ' without wildcards therefore works much like an equality test.
                    If (TypeOf spmParam.Value Is String) Then
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                    Else
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                    End If
                End If
            Next

            ' A call with no parameters returns the whole table, the same as GetDataSet with no
            ' arguments.
            If (alWhereConditions.Count > 0) Then
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    ' The placeholder names in the WHERE text came from these same objects, so the
                    ' names and the values line up.
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSetLike = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSetLike, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get via Like, " strOrderBy ")
    ' *
    ' * Primary Key:	None(No primary key defined)
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        ' Combines the LIKE filtering of GetDataSetLike with the checked sort of GetDataSetSort.
        ' The conditions come first, then the ORDER BY.
        Try
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    If (TypeOf spmParam.Value Is String) Then
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                    Else
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                    End If
                End If
            Next

            If (alWhereConditions.Count > 0) Then
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            ' Appended after the WHERE clause. A bad sort term fails here, before any connection
            ' is opened.
            strSQLStatement &= " ORDER BY " & CheckedOrderByClause(strOrderBy)
            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSetLikeSort = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSetLikeSort, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get via PK)
    ' *
    ' * Primary Key:	[InventoryMoveID] = @InventoryMoveID
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSet(ByVal lngInventoryMoveID As Long) As clsDsiInventoryMove
        ' Loads the rows whose InventoryMoveID equals the given ID into a data set. An unknown ID
        ' gives an empty iInventoryMove table.
        Try

            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove] " &
                                                  "WHERE [InventoryMoveID] = @InventoryMoveID"

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    nccSQLCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSet = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSet, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get by " strOrderBy " via PK)
    ' *
    ' * Primary Key:	[InventoryMoveID] = @InventoryMoveID
    ' *
    ' ******************************************************************/

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryMoveID As Long) As clsDsiInventoryMove
        ' Looks up rows by ID and adds an ORDER BY. The sort text is validated while the string is
        ' built, so a bad term fails before the database is contacted.
        Try

            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove] " &
                                                  "WHERE [InventoryMoveID] = @InventoryMoveID " &
                                                  "ORDER BY " & CheckedOrderByClause(strOrderBy)

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    nccSQLCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetDataSetSort = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetDataSetSort, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

    ' *****************************************************************
    ' *
    ' * Table:		iInventoryMove (Get via PK)
    ' *
    ' * Primary Key:	[InventoryMoveID] = @InventoryMoveID
    ' *
    ' ******************************************************************/

    Friend Shared Function GetRecord(ByVal lngInventoryMoveID As Long) As clsDsiInventoryMove
        ' Runs the same ID query as GetDataSet(Long) and also returns a clsDsiInventoryMove.
        ' Callers read the matching row from its iInventoryMove table, which is empty when the ID
        ' is unknown.
        Try

            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove] " &
                                                  "WHERE [InventoryMoveID] = @InventoryMoveID"

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    nccSQLCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetRecord = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetRecord, "iInventoryMove")
                    End Using
                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Reads rows filtered by equality, exactly like the ParamArray GetDataSet. If several rows
    ''' match, all of them land in the returned data set.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        Try
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    ' Uses the same name-to-column mapping: "@InventoryMoveID" becomes
                    ' "[InventoryMoveID] = @InventoryMoveID", so passing only the ID parameter
                    ' selects by key.
                    alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next

            If (alWhereConditions.Count > 0) Then
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    ' The parameter objects become part of this command's collection, so reusing
                    ' them in a later call requires new instances.
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetRecord = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetRecord, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Allows LIKE matching: string values are compared with LIKE and all other values with =, and
    ''' the conditions are joined by AND.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryMove
        Try
            Dim alWhereConditions As New List(Of String)
            Dim strSQLStatement As String = "SELECT [InventoryMoveID], [InventoryMoveDate], " &
                                                  "[InventoryMoveUserName], [InventoryMoveInventoryID], " &
                                                  "[InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] " &
                                                  "FROM [iInventoryMove]"

            For Each spmParam As SqlClient.SqlParameter In aspParams
                If (Not spmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParam.ParameterName)
                Else
                    ' A value such as "North%" for "@inventoryMoveSiteName" matches every site
                    ' name that starts with North, while a numeric InventoryMoveQty stays an
                    ' equality test.
                    If (TypeOf spmParam.Value Is String) Then
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                    Else
                        alWhereConditions.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                    End If
                End If
            Next

            If (alWhereConditions.Count > 0) Then
                strSQLStatement &= " WHERE " & Join(alWhereConditions.ToArray(), " AND ")
            End If

            Using nctConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                nctConnection.Open()

                Using nccSQLCommand As New SqlClient.SqlCommand(strSQLStatement, nctConnection)
                    ' Binds the parameters after the text is built; the same objects supply both
                    ' the placeholder names and their values.
                    nccSQLCommand.Parameters.AddRange(aspParams)


                    Using nadDataAdapter As New SqlClient.SqlDataAdapter(nccSQLCommand)
                        GetRecordLike = New clsDsiInventoryMove
                        nadDataAdapter.Fill(GetRecordLike, "iInventoryMove")
                    End Using

                End Using

                nctConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try
    End Function

End Class
