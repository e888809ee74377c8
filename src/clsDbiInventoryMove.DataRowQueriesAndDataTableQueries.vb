' Reads rows of the iInventoryMove table from SQL Server, either as a whole clsDtiInventoryMove
' table or as the first clsDriInventoryMove row of one. Each method builds a SELECT of the same
' seven columns, opens its own connection from ApplicationVariables.gConnectionString, and fills a
' fresh clsDtiInventoryMove through a SqlDataAdapter. Filters come in three forms: a fixed
' InventoryMoveID parameter; caller-supplied SqlParameters whose names, without the "@", become
' column names joined by AND; or the same with LIKE for string values. The Sort variants append an
' ORDER BY list that must first pass GetSafeOrderBy. Calls share no state apart from the
' connection string, and every failure except ThreadAbortException reaches the caller as an
' ApplicationException that wraps the original.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryMove
    ' ** GET ROW(S) **


    ''' <summary>
    ''' Returns the first row in table "iInventoryMove"
    ''' </summary>
    ''' <returns>DataRow</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow() As clsDriInventoryMove

        ' The query has no WHERE and no ORDER BY, so the "first row" is whichever row SQL Server
        ' happens to return first. No key decides which row that is, and it can change between
        ' calls.
        Const _strSQL As String = "SELECT [InventoryMoveID], " & _
                                  "[InventoryMoveDate], " & _
                                  "[InventoryMoveUserName], " & _
                                  "[InventoryMoveInventoryID], " & _
                                  "[InventoryMoveQty], " & _
                                  "[inventoryMoveSiteName], " & _
                                  "[InventoryMoveLocationName] " & _
                                  "FROM [iInventoryMove]"

        ' This stays Nothing when the table is empty, so callers must test the result for Nothing
        ' before using it.
        Dim drData As clsDriInventoryMove = Nothing

        Try
            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before Fill. Fill leaves an already open connection
                ' open, so the Close and the End Using below are what release it.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        Using _dti As New clsDtiInventoryMove

                            ' Fill DataTable.
                            _dad.Fill(_dti)

                            ' Grab the data row.
                            If _dti.Rows.Count > 0 Then
                                ' Rows(0) is typed as DataRow. Assigning it to clsDriInventoryMove
                                ' relies on an implicit narrowing conversion, so the row object
                                ' must really be of that type. Otherwise an InvalidCastException
                                ' is raised and then wrapped by the Catch below.
                                drData = _dti.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' A bare Throw passes thread aborts up unwrapped and with their stack intact, so the
            ' general Catch below never turns them into an ApplicationException.
            Throw

        Catch ex As Exception
            ' Every other failure (connection, SQL, cast) is wrapped. The table name and the
            ' original message go into the new message, and the original exception is kept as
            ' InnerException for its stack trace.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' The result is either the first filled row or Nothing, never an empty row object.
        Return drData

    End Function


    ''' <summary>
    ''' Returns the first row in table "iInventoryMove", based on the WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns>DataRow</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ParamArray aspParams() As SqlParameter) As clsDriInventoryMove

        ' When no row matches the WHERE clause built below, this stays Nothing.
        Dim drData As clsDriInventoryMove = Nothing

        Try
            ' Holds one "[column] = @name" predicate per parameter. They are later joined with
            ' AND, so every condition must hold for a row to match.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' Each parameter name doubles as a column name, so it must start with "@". This
                ' exception is thrown inside the Try, so the caller receives it wrapped by the
                ' general Catch below, with this text added to the message.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' With @InventoryMoveInventoryID = 42 and @InventoryMoveQty = 5, the clause is "
                ' WHERE [InventoryMoveInventoryID] = @InventoryMoveInventoryID AND
                ' [InventoryMoveQty] = @InventoryMoveQty". With no parameters, no WHERE is added
                ' and the query reads the whole table, exactly like the parameterless overload.
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The SQL text and the name checks are finished before this point, so a rejected
                ' parameter name fails without opening a connection.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        Using _dti As New clsDtiInventoryMove

                            ' Fill DataTable.
                            _dad.Fill(_dti)

                            ' Get reference to DataRow.
                            If _dti.Rows.Count > 0 Then
                                ' When several rows meet the conditions, only the first one
                                ' returned is kept. Without an ORDER BY, which row that is is not
                                ' defined.
                                drData = _dti.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts leave unwrapped, as in the other methods.
            Throw

        Catch ex As Exception
            ' The check failure above and all database errors are wrapped here, with the original
            ' exception kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Nothing means no row met every condition.
        Return drData

    End Function


    ''' <summary>
    ''' Returns the first row in table "iInventoryMove", based on the "LIKE" WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns>DataRow</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDriInventoryMove

        ' When no row matches the LIKE/equality conditions built below, this stays Nothing.
        Dim drData As clsDriInventoryMove = Nothing

        Try
            ' Gets one predicate per parameter. The operator is LIKE or = depending on the value's
            ' type.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' The same "@" rule as the equality overloads. A failure here is also wrapped by
                ' the Catch below.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                If TypeOf sqlParam.Value Is String Then
                    ' A String value turns into a LIKE test, so any wildcards must already be in
                    ' the value. For example, @inventoryMoveSiteName = "North%" matches every site
                    ' name starting with "North". A string without wildcards acts as an ordinary
                    ' match.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Values that are not String, such as numbers, dates or DBNull.Value, use
                    ' equality. Under SQL's null rules, "= NULL" matches no row.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' A mixed example: @inventoryMoveSiteName = "A%" and @InventoryMoveQty = 3 give "
                ' WHERE [inventoryMoveSiteName] LIKE @inventoryMoveSiteName AND [InventoryMoveQty]
                ' = @InventoryMoveQty".
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened only after the SQL text is complete.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        Using _dti As New clsDtiInventoryMove

                            ' Fill DataTable.
                            _dad.Fill(_dti)

                            ' Get reference to DataRow.
                            If _dti.Rows.Count > 0 Then
                                ' Only the first row that matches is kept, and its choice is
                                ' undefined without ORDER BY.
                                drData = _dti.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException. That is where the actual cause of
            ' the failure can be read.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Nothing means that no row met the conditions.
        Return drData

    End Function


    ''' <summary>
    ''' Returns the DataRow for ID "@InventoryMoveID"
    ''' </summary>
    ''' <param name="lngInventoryMoveID"></param>
    ''' <returns>clsDriInventoryMove</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal lngInventoryMoveID As Long) As clsDriInventoryMove
        ' The parameter name @InventoryMoveID in this text must match the name given to
        ' AddWithValue below. Otherwise SQL Server reports an undeclared variable.
        Const _strSQL As String = "SELECT [InventoryMoveID], " & _
                                  "[InventoryMoveDate], " & _
                                  "[InventoryMoveUserName], " & _
                                  "[InventoryMoveInventoryID], " & _
                                  "[InventoryMoveQty], " & _
                                  "[inventoryMoveSiteName], " & _
                                  "[InventoryMoveLocationName] " & _
                                  "FROM [iInventoryMove] " & _
                                  "WHERE [InventoryMoveID] = @InventoryMoveID"

        ' This stays Nothing when no row has this ID.
        Dim drData As clsDriInventoryMove = Nothing

        Try
            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened before Fill, so it stays open until the explicit Close.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Specify parameter(s).
                    _cmd.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        Using _dti As New clsDtiInventoryMove

                            ' Fill DataTable.
                            _dad.Fill(_dti)

                            ' Grab the data row.
                            If _dti.Rows.Count > 0 Then
                                ' If more than one row carried this ID, only the first one
                                ' returned would be kept.
                                drData = _dti.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Database and cast failures are wrapped, with the original kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Nothing tells the caller that the ID was not found.
        Return drData

    End Function


    ''' <summary>
    ''' Returns a full DataTable from the default table "iInventoryMove".
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtiInventoryMove

        ' Reads the whole table with no filter and no defined order. Fill matches the result
        ' columns to the table's columns by name.
        Const _strSQL As String = "SELECT [InventoryMoveID], " & _
                                  "[InventoryMoveDate], " & _
                                  "[InventoryMoveUserName], " & _
                                  "[InventoryMoveInventoryID], " & _
                                  "[InventoryMoveQty], " & _
                                  "[inventoryMoveSiteName], " & _
                                  "[InventoryMoveLocationName] " & _
                                  "FROM [iInventoryMove]"

        ' This has no initial value. Any failure before Fill leaves through the Catch blocks, so
        ' Return is only reached after Fill has run.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened explicitly before Fill, so Fill leaves it open for the Close below.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' All other errors are wrapped, with the original kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' When there are no rows, the result is an empty clsDtiInventoryMove, not Nothing.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove".
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryMove

        ' Assigned only inside the Using. Any failure leaves through the Catch blocks before
        ' Return.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' GetSafeOrderBy runs while the SQL text is built, so a rejected sort list throws
            ' before a connection is opened. The caller then receives it wrapped by the Catch
            ' below. A Nothing or empty sort list leaves "ORDER BY " with nothing after it, which
            ' SQL Server rejects.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove] " & _
                                    "ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened only after the sort list has passed the check.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw

        Catch ex As Exception
            ' This also wraps the exception thrown by GetSafeOrderBy, so a bad sort list shows up
            ' as an ApplicationException whose InnerException holds the rejection text.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' The rows come in the requested order. With no rows the table is empty, not Nothing.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove", based on the WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtiInventoryMove

        ' Assigned only after the WHERE clause has been built and the connection opened.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' One equality predicate per parameter, joined with AND below.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' The parameter name becomes the column name, so the leading "@" is required. The
                ' error is wrapped by the Catch below.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' With no parameters, no WHERE is added and every row is returned.
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The caller's SqlParameter objects are attached to this command. ADO.NET refuses
                ' a parameter that is already held by another command's collection, so each call
                ' needs new SqlParameter instances.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Returns every matching row, or an empty table when none match.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove", based on the WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="strOrderBy"></param>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiInventoryMove

        ' Assigned only inside the Using. Failures leave through the Catch blocks.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' Predicates are collected first, so the WHERE clause can go in before the ORDER BY.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' The same "@" rule as the other filter methods. A failure here is wrapped below.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' WHERE has to come before ORDER BY in SQL, so this step must run before the sort
                ' list is appended.
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' For example, strOrderBy "[InventoryMoveDate] DESC" is appended after any WHERE
            ' clause. Text with characters outside the allowed set throws here, before a
            ' connection is opened.
            _strSQL = _strSQL & " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened only after both the filter and the sort text are complete.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw

        Catch ex As Exception
            ' Covers parameter-name and sort-list rejections as well as database errors, with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' The filtered rows come in the requested order. With no match the table is empty.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove", based on the "LIKE" WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtiInventoryMove

        ' Assigned only after the SQL text is built and the connection is open.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' One predicate per parameter: LIKE for String values and = for everything else.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' The leading "@" is required because the rest of the name is used as the column
                ' name.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                If TypeOf sqlParam.Value Is String Then
                    ' String values use LIKE, so a value such as "B%" matches every value in that
                    ' column starting with "B". The caller supplies the wildcards.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Non-string values, including DBNull.Value, use equality. Under SQL's null
                    ' rules, "= NULL" matches no row.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' With no parameters the query is unfiltered, the same as GetDataTable().
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened only after the SQL text is complete.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Returns every row that meets all conditions, or an empty table.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove", based on the "LIKE" WHERE clause parameter(s) specified.
    ''' </summary>
    ''' <param name="aspParams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiInventoryMove

        ' Assigned only inside the Using. Failures leave through the Catch blocks.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' Collects LIKE or equality predicates, which are joined with AND below.
            Dim lstWhere As New List(Of String)

            ' Build SQL String.
            Dim _strSQL As String = "SELECT [InventoryMoveID], " & _
                                    "[InventoryMoveDate], " & _
                                    "[InventoryMoveUserName], " & _
                                    "[InventoryMoveInventoryID], " & _
                                    "[InventoryMoveQty], " & _
                                    "[inventoryMoveSiteName], " & _
                                    "[InventoryMoveLocationName] " & _
                                    "FROM [iInventoryMove]"

            ' Parse Parameters and generate LIST of WHERE strings.
            For Each sqlParam As SqlParameter In aspParams

                ' Names without "@" are rejected, and the rejection reaches the caller wrapped.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If

                ' Add this parameter to the WHERE clause.
                If TypeOf sqlParam.Value Is String Then
                    ' String values get LIKE, so wildcards in the value such as "%" and "_" take
                    ' effect.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Other types use equality, just as in GetDataTableSort.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next

            ' Build WHERE clause.
            If lstWhere.Count > 0 Then
                ' The WHERE clause goes in before ORDER BY, as SQL requires.
                _strSQL = _strSQL & " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The sort list is checked by GetSafeOrderBy. A Nothing or empty list leaves a bare
            ' "ORDER BY ", which SQL Server rejects as a syntax error.
            _strSQL = _strSQL & " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened only after the filter and the sort text have been checked.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Add Parameters to SQLCommand.
                    _cmd.Parameters.AddRange(aspParams)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' The matching rows come in the requested order. With no match the table is empty.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Returns a DataTable from the default table "iInventoryMove" filtered based on the "@InventoryMoveID" value.
    ''' </summary>
    ''' <param name="lngInventoryMoveID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal lngInventoryMoveID As Long) As clsDtiInventoryMove

        ' The same query as GetDataRow(Long), but every matching row is kept in a table instead of
        ' only the first.
        Const _strSQL As String = "SELECT [InventoryMoveID], " & _
                                  "[InventoryMoveDate], " & _
                                  "[InventoryMoveUserName], " & _
                                  "[InventoryMoveInventoryID], " & _
                                  "[InventoryMoveQty], " & _
                                  "[inventoryMoveSiteName], " & _
                                  "[InventoryMoveLocationName] " & _
                                  "FROM [iInventoryMove] " & _
                                  "WHERE [InventoryMoveID] = @InventoryMoveID"

        ' Assigned only inside the Using. Failures leave through the Catch blocks.
        Dim _dtiData As clsDtiInventoryMove

        Try
            ' Open connection.
            Using _cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened before Fill and closed explicitly below.
                _cnn.Open()

                ' Create command.
                Using _cmd As New SqlCommand(_strSQL, _cnn)

                    ' Specify parameter(s).
                    _cmd.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)

                    ' Instantiate DataAdapter.
                    Using _dad As New SqlDataAdapter(_cmd)

                        ' Instantiate DataTable.
                        _dtiData = New clsDtiInventoryMove

                        ' Fill DataTable.
                        _dad.Fill(_dtiData)

                    End Using

                End Using

                ' Close connection.
                _cnn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)

        End Try

        ' Returns a table with the rows that have this ID, or an empty table when the ID does not
        ' exist.
        Return _dtiData

    End Function


    ''' <summary>
    ''' Accepts only column names, brackets, commas, periods and spaces (e.g. "[InventoryMoveDate] DESC") in an ORDER BY list.
    ''' </summary>
    Private Shared Function GetSafeOrderBy(ByVal strOrderBy As String) As String
        ' The pattern allows only word characters (letters, digits, underscore), whitespace,
        ' square brackets, commas and periods. "[InventoryMoveDate] DESC, InventoryMoveQty"
        ' passes, while "LEN([InventoryMoveUserName])" fails because of its parentheses. Nothing
        ' skips the check, and an empty string matches the pattern.
        If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
            ' Callers run this inside their Try, so this exception reaches their caller wrapped in
            ' a second ApplicationException.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The text is returned unchanged, with no quoting or trimming added. Nothing or an empty
        ' string therefore produces "ORDER BY " with no columns, which then fails at SQL Server.
        Return strOrderBy
    End Function


End Class
