Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryStockTake

    ' Allowed form of a sort clause: column names, each with an optional sort direction.
    Private Const ORDER_BY_PATTERN As String = "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?)*\s*$"

#Region " Get "

    ' Returns a data table of data for the dataset.
    Friend Shared Function GetDataTable(ByVal lngInventoryStockTakeID As Long) As clsDtiInventoryStockTake
        ' Loads the rows whose [InventoryStockTakeID] equals the argument into the typed table. An
        ' id with no record gives an empty table, not an error.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        ' Everything from building the SQL to the Fill runs inside this Try, so any failure
        ' reaches the caller as an ApplicationException with the original as its inner exception.
        Try

            ' Create sql statment to read a single record.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            ' Using disposes the connection even when Open or Fill throws, so it is released
            ' before the exception is wrapped below.
            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Create sql paramater for WHERE.
                    objDatabaseCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create table.
                        GetDataTable = New clsDtiInventoryStockTake

                        ' Load disconnected table from data adapter.
                        objDataAdapter.Fill(GetDataTable)

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This Catch must stay above the general one, because VB takes the first matching
            ' Catch. Rethrowing here keeps the ThreadAbortException's own type instead of wrapping
            ' it.
            Throw

        Catch ex As Exception
            ' The message begins with the method and table name; ex.Message is appended and ex is
            ' kept as the inner exception.
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data table sorted by strOrderBy for the dataset.
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal lngInventoryStockTakeID As Long) _
                                            As clsDtiInventoryStockTake
        ' Same query as GetDataTable with an ORDER BY added. The sort only orders rows that share
        ' the requested id.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        ' The sort-order check below throws inside this Try, so an invalid strOrderBy reaches the
        ' caller wrapped in the retrieval error. A Nothing strOrderBy makes Regex.IsMatch throw
        ' ArgumentNullException, which is wrapped the same way.
        Try

            ' Accept only column names with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Create sql statment to read a single record.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "WHERE [InventoryStockTakeID] = @InventoryStockTakeID " & _
              "ORDER BY " & strOrderBy

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Create sql parameter for WHERE.
                    objDatabaseCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create table.
                        GetDataTableSort = New clsDtiInventoryStockTake

                        ' Load disconnected table from data adapter.
                        objDataAdapter.Fill(GetDataTableSort)

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database.
    Friend Shared Function GetDataSet() As clsDsiInventoryStockTake
        ' Reads every row of the table with no WHERE, so the whole table is loaded into memory.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    ' Fill puts the rows into the dataset table named "iInventoryStockTake". If
                    ' the dataset has no table of that name, Fill adds a new untyped table and
                    ' leaves the typed tables empty.
                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSet = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSet, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database sorted by strOrderBy.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
                                                As clsDsiInventoryStockTake
        ' All rows, sorted. An empty or blank strOrderBy fails the pattern, because at least one
        ' column name is required.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        Try

            ' Accept only column names with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "ORDER BY " & strOrderBy

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            ' Nothing opens a connection until strOrderBy has passed the pattern check.
            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSetSort = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSetSort, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database giving just the columns and WHERE 
    ' constraints in the arrays.
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryStockTake
        ' Each parameter's name, minus the '@', is used as the column name. Values are always sent
        ' as parameters. With no parameters there is no WHERE and every row is returned.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String
        ' Holds one "[column] = @name" test per parameter, in the order given.
        Dim arlWhereTests As New List(Of String)

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            ' A Nothing element makes ParameterName throw NullReferenceException, which is wrapped
            ' by the Catch below.
            For Each objParameter In aspParams
                ' The '@' is required because the same name is written into the SQL text as the
                ' placeholder for the value.
                If Not objParameter.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParameter.ParameterName)
                ' Trim("@") removes '@' from both ends. For example, "@InventoryStockTakeUserName"
                ' gives "[InventoryStockTakeUserName] = @InventoryStockTakeUserName".
                arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] = " & objParameter.ParameterName)
            Next

            ' For example, two parameters give " WHERE [InventoryStockTakeUserName] =
            ' @InventoryStockTakeUserName AND [InventoryStockTakeInventoryID] =
            ' @InventoryStockTakeInventoryID".
            If arlWhereTests.Count > 0 Then strSql &= " WHERE " & Join(arlWhereTests.ToArray, " AND ")

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                ' The caller's SqlParameter objects are attached to this command and never
                ' removed. ADO.NET lets a parameter belong to only one collection, so pass new
                ' parameter objects on each call.
                Using objDatabaseCommand

                    ' Load criteria paramaters.
                    objDatabaseCommand.Parameters.AddRange(aspParams)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSet = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSet, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database giving just the columns and WHERE 
    ' constraints in the arrays sorted by strOrderBy.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                                          As clsDsiInventoryStockTake
        ' Matching rows sorted by strOrderBy. The WHERE is built first, then the sort is checked
        ' and appended, so ORDER BY always comes last.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String
        Dim arlWhereTests As New List(Of String)

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            For Each objParameter In aspParams
                If Not objParameter.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParameter.ParameterName)
                ' Same mapping as in GetDataSet: the parameter name without '@' is the column
                ' name.
                arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] = " & objParameter.ParameterName)
            Next

            ' With no parameters, the SQL jumps straight from FROM to ORDER BY.
            If arlWhereTests.Count > 0 Then strSql &= " WHERE " & Join(arlWhereTests.ToArray, " AND ")

            ' Accept only column names with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' strOrderBy has already passed ORDER_BY_PATTERN. For example,
            ' "[InventoryStockTakeDate] DESC, InventoryStockTakeID" passes, but a value containing
            ' a semicolon, parentheses or quotes fails. A column that is not in the table passes
            ' the pattern and fails at the server instead.
            strSql &= _
             " ORDER BY " & strOrderBy

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Load criteria paramaters.
                    objDatabaseCommand.Parameters.AddRange(aspParams)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSetSort = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSetSort, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database giving just the columns and WHERE 
    ' constraints in the arrays. Uses LIKE on values that are strings.
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryStockTake
        ' Same as GetDataSet(ParamArray), except that parameters whose Value is a String are
        ' compared with LIKE instead of =.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String
        Dim arlWhereTests As New List(Of String)

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            For Each objParameter In aspParams
                If Not objParameter.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParameter.ParameterName)
                ' The choice is made from the runtime type of Value, not from DbType. A date or
                ' number passed as text therefore uses LIKE.
                If TypeOf objParameter.Value Is String Then
                    ' The caller adds any % or _ wildcards to the value. A string with no wildcard
                    ' matches in much the same way as equality.
                    arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] LIKE " & objParameter.ParameterName)
                Else
                    ' A DBNull value falls here and becomes "= NULL", which matches no rows under
                    ' SQL Server's default ANSI_NULLS setting.
                    arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] = " & objParameter.ParameterName)
                End If
            Next

            ' With no parameters, every row is returned, as in GetDataSet().
            If arlWhereTests.Count > 0 Then strSql &= " WHERE " & Join(arlWhereTests.ToArray, " AND ")

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Load criteria paramaters.
                    objDatabaseCommand.Parameters.AddRange(aspParams)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSetLike = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSetLike, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of all the data for this table in the database giving just the columns and WHERE 
    ' constraints in the arrays sorted by strOrderBy. Uses LIKE on values that are strings.
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams() As SqlParameter) _
                                              As clsDsiInventoryStockTake
        ' LIKE matching as in GetDataSetLike, with strOrderBy checked and appended after the
        ' WHERE.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String
        Dim arlWhereTests As New List(Of String)

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            For Each objParameter In aspParams
                If Not objParameter.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParameter.ParameterName)
                ' Same String test as in GetDataSetLike: strings use LIKE, everything else uses =.
                If TypeOf objParameter.Value Is String Then
                    arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] LIKE " & objParameter.ParameterName)
                Else
                    arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] = " & objParameter.ParameterName)
                End If
            Next

            If arlWhereTests.Count > 0 Then strSql &= " WHERE " & Join(arlWhereTests.ToArray, " AND ")

            ' Accept only column names with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Appended only after the pattern check above has passed.
            strSql &= _
             " ORDER BY " & strOrderBy

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Load criteria paramaters.
                    objDatabaseCommand.Parameters.AddRange(aspParams)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSetLikeSort = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSetLikeSort, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of selected data for this table in the database.
    Friend Shared Function GetDataSet(ByVal lngInventoryStockTakeID As Long) _
                                            As clsDsiInventoryStockTake
        ' Loads the rows for one id into the dataset's "iInventoryStockTake" table. An unknown id
        ' leaves that table empty.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        Try

            ' Create sql statment to read a single record.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Create sql paramater for WHERE.
                    objDatabaseCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSet = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSet, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of selected data for this table in the database sorted by strOrderBy.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal lngInventoryStockTakeID As Long) _
                                          As clsDsiInventoryStockTake
        ' As GetDataSet(Long), with the ORDER BY applied only among rows sharing the id.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        Try

            ' Accept only column names with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, ORDER_BY_PATTERN, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Create sql statment to read a single record.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "WHERE [InventoryStockTakeID] = @InventoryStockTakeID " & _
              "ORDER BY " & strOrderBy

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' Create sql paramater for WHERE.
                    objDatabaseCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetDataSetSort = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetDataSetSort, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set holding the record with the given id.
    Friend Shared Function GetRecord(ByVal lngInventoryStockTakeID As Long) _
                                           As clsDsiInventoryStockTake
        ' Same query and result as GetDataSet(Long). Only the method name in the error message
        ' differs.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String

        Try

            ' Create sql statement to read a single record.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake] " & _
              "WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                Using objDatabaseCommand

                    ' AddWithValue infers the SQL type from the Long argument, which is BigInt.
                    objDatabaseCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetRecord = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetRecord, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetRecord: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

    ' Returns a data set of the data for this table in the database matching the WHERE 
    ' constraints in the arrays.
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryStockTake
        ' Same exact-match WHERE building as GetDataSet(ParamArray). Any number of rows may come
        ' back, including none, and no parameters returns the whole table.
        Dim objDatabaseConnection As SqlConnection
        Dim objDatabaseCommand As SqlCommand
        Dim objDataAdapter As SqlDataAdapter

        Dim strSql As String
        Dim arlWhereTests As New List(Of String)

        Try

            ' Create sql statement to read all records for dataset.
            strSql = _
             "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
              "FROM [iInventoryStockTake]"

            For Each objParameter In aspParams
                If Not objParameter.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParameter.ParameterName)
                arlWhereTests.Add("[" & objParameter.ParameterName.Trim("@") & "] = " & objParameter.ParameterName)
            Next

            If arlWhereTests.Count > 0 Then strSql &= " WHERE " & Join(arlWhereTests.ToArray, " AND ")

            ' Get database connection.
            objDatabaseConnection = New SqlConnection(gConnectionString)

            Using objDatabaseConnection

                ' Open database connection.
                objDatabaseConnection.Open()

                ' Get database command.
                objDatabaseCommand = New SqlCommand(strSql, objDatabaseConnection)

                ' The caller's parameters become owned by this command, as in
                ' GetDataSet(ParamArray), so they cannot be reused in another call.
                Using objDatabaseCommand

                    ' Load criteria paramaters.
                    objDatabaseCommand.Parameters.AddRange(aspParams)

                    ' Get data adapter.
                    objDataAdapter = New SqlDataAdapter(objDatabaseCommand)

                    Using objDataAdapter

                        ' Create dataset.
                        GetRecord = New clsDsiInventoryStockTake

                        ' Load disconnected dataset from data adapter.
                        objDataAdapter.Fill(GetRecord, "iInventoryStockTake")

                    End Using

                End Using

                ' Close database connection.
                objDatabaseConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Same wrapping as the other methods: method name, table and ex.Message, with ex kept
            ' as the inner exception.
            Throw New ApplicationException("clsDbiInventoryStockTake.GetRecord: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)

        End Try

    End Function

#End Region

End Class
