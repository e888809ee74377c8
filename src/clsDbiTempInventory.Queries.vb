Imports CyrofenInventoryBusinessFramework.Database
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempInventory

    ' ********************************************************************************
    '   GetDataRow
    '       Pass:       Primary key(s)
    '       Returns:    clsDriTempInventory
    '
    '   Description: 
    '       Retrieves record for the given primary key(s).
    ' ********************************************************************************
    Friend Shared Function GetDataRow(ByVal lngTempInventoryID As Long) As _
        clsDbiTempInventory.clsDriTempInventory

        ' Stays Nothing when no row has this key, so callers must test for Nothing rather than
        ' expect an exception.
        Dim drTarget As clsDbiTempInventory.clsDriTempInventory = Nothing
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                "FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened here, so Fill leaves the connection open. The Using block closes it even
                ' when Fill throws.
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add parameters.
                    sqlCmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our Datatable
                        Using dt As New clsDtiTempInventory
                            ' Fill matches result columns to the typed table's columns by name, so
                            ' the SELECT list must keep these names.
                            sqlDA.Fill(dt)

                            ' Make sure a record was returned.
                            If dt.Rows.Count > 0 Then
                                ' Disposing the table at End Using does not clear its rows, so the
                                ' returned row still holds its values.
                                drTarget = dt.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is so that an aborting thread is not reported as a data error.
            Throw
        Catch ex As Exception
            ' Every failure inside the Try surfaces as an ApplicationException with the original
            ' as InnerException. This includes a bad parameter name, a bad sort term or a server
            ' error.
            Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return drTarget

    End Function


    ' ********************************************************************************
    '   GetDataTable
    '       Pass:       Nothing
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected from our table.
    ' ********************************************************************************
    Friend Shared Function GetDataTable() As clsDbiTempInventory.clsDtiTempInventory

        ' Assigned only after the connection opens. Any earlier failure throws instead of
        ' returning.
        Dim dt As clsDtiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        ' Reached only after a successful Fill, so dt is never Nothing here. No matching rows
        ' gives an empty table.
        Return dt

    End Function


    ' ********************************************************************************
    '   GetDataTableSort
    '       Pass:       Nothing
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected from our table.
    ' ********************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As _
        clsDbiTempInventory.clsDtiTempInventory

        ' OrderByClause runs while the SQL is built, before the connection opens. A bad sort term
        ' throws without querying.
        Dim dt As clsDtiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory] " & _
                    "ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ' ********************************************************************************
    '   GetDataTable
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given parameters
    ' ********************************************************************************
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDbiTempInventory.clsDtiTempInventory

        Dim dt As clsDtiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                ' This check runs before the connection is opened, so a badly named parameter
                ' fails without touching the database.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                ' The column comes from the parameter name with its '@' removed, so "@InventoryID"
                ' becomes "[InventoryID] = @InventoryID". Each parameter must therefore be named
                ' after a column of iTempInventory, or the query fails on the server.
                list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Paramters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ' ********************************************************************************
    '   GetDataTableSort
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given parameters
    ' ********************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDbiTempInventory.clsDtiTempInventory

        ' WHERE must come before ORDER BY in the statement, so the sort clause is appended only
        ' after the filter conditions.
        Dim dt As clsDtiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' ...and the ORDER BY clause...
            strSql &= " ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Paramters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ' ********************************************************************************
    '   GetDataTableLike
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given 'Like' parameters
    ' ********************************************************************************
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDbiTempInventory.clsDtiTempInventory

        Dim dt As clsDtiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                ' Only String values are matched with LIKE, and the caller supplies any wildcards.
                ' A value of "12%" matches anything starting with 12. Characters such as %, _ and
                ' [ in the value act as wildcards. Numbers, dates and other types keep "=".
                If TypeOf spParam.Value Is String Then
                    list.Add("[" & spParam.ParameterName.Trim("@"c) & "] " & _
                                "LIKE " & spParam.ParameterName)
                Else
                    list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
                End If
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Paramters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ' ********************************************************************************
    '   GetDataTableLikeSort
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDtiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given 'Like' parameters
    ' ********************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDbiTempInventory.clsDtiTempInventory

        Dim dt As clsDtiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                ' Same rule as in GetDataTableLike: String values use LIKE with caller-supplied
                ' wildcards, and every other type uses "=".
                If TypeOf spParam.Value Is String Then
                    list.Add("[" & spParam.ParameterName.Trim("@"c) & "] " & _
                                "LIKE " & spParam.ParameterName)
                Else
                    list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
                End If
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' ...and the ORDER BY clause...
            strSql &= " ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Paramters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Same query as GetDataRow, but returns the whole typed table. When the key is absent the
    ''' table is empty, rather than the result being Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngTempInventoryID As Long) As _
        clsDbiTempInventory.clsDtiTempInventory

        Dim dt As clsDtiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory] " & _
                    "WHERE [TempInventoryID] = @TempInventoryID"

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add parameters.
                    sqlCmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Filters by key and sorts. The sort text is still validated, and a bad term throws even when
    ''' the filter leaves at most one row.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngTempInventoryID As Long) As _
        clsDbiTempInventory.clsDtiTempInventory

        Dim dt As clsDtiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory] " & _
                    "WHERE [TempInventoryID] = @TempInventoryID " & _
                    "ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add parameters.
                    sqlCmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        dt = New clsDtiTempInventory
                        sqlDA.Fill(dt)
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Fills the typed data set with every row of iTempInventory.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiTempInventory

        Dim ds As clsDsiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        ds = New clsDsiTempInventory
                        ' Fill puts the rows into the data set's table with this name and adds a
                        ' new plain table if none exists. The name must therefore match the typed
                        ' table in clsDsiTempInventory.
                        sqlDA.Fill(ds, "iTempInventory")
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return ds

    End Function


    ''' <summary>
    ''' Like GetDataSet, with rows in the order given by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTempInventory

        Dim ds As clsDsiTempInventory
        Dim strSql As String

        Try
            ' SELECT
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory] " & _
                    "ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        ds = New clsDsiTempInventory
                        sqlDA.Fill(ds, "iTempInventory")
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return ds

    End Function


    ' ********************************************************************************
    '   GetDataSet
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDsiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given parameters
    ' ********************************************************************************
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDsiTempInventory

        ' Exact-match filter returning a data set. The parameter naming rules are those of the
        ' GetDataTable overload.
        Dim ds As clsDsiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Parameters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        ds = New clsDsiTempInventory
                        sqlDA.Fill(ds, "iTempInventory")
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return ds

    End Function

    ' ********************************************************************************
    '   GetDataSetSort
    '       Pass:       Array of SqlParameters
    '       Returns:    clsDsiTempInventory
    '
    '   Description: 
    '       Returns all records selected by the given parameters
    ' ********************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As _
        SqlClient.SqlParameter()) As clsDsiTempInventory

        ' Exact-match filter plus sort, returning a data set. The WHERE clause is built first and
        ' the ORDER BY is appended after it.
        Dim ds As clsDsiTempInventory
        Dim spParam As SqlParameter
        Dim strSql As String

        Try
            Dim list As New List(Of String)
            strSql = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] " & _
                    "FROM [iTempInventory]"

            ' Enumerate through the Parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & spParam.ParameterName)
                End If
                list.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Add the WHERE clause...
            If list.Count > 0 Then strSql &= " WHERE " & Join(list.ToArray, " AND ")

            ' ...and the ORDER BY clause...
            strSql &= " ORDER BY " & OrderByClause(strOrderBy)

            ' Populate a new sqlConnection object with our connection string.
            Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()

                ' Populate a new sqlCommand object with our SQL string.
                Using sqlCmd As New SqlCommand(strSql, sqlConn)

                    ' Add your Parameters
                    sqlCmd.Parameters.AddRange(aspParams)

                    ' Populate a new sqlDataAdapter object.
                    Using sqlDA As New SqlDataAdapter(sqlCmd)

                        ' Populate our DataTable
                        ds = New clsDsiTempInventory
                        sqlDA.Fill(ds, "iTempInventory")
                    End Using
                End Using

                ' Clean up.
                sqlConn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving " & _
                                        "data from table ""iTempInventory"": " & ex.Message, ex)
        End Try

        Return ds

    End Function

    ' Builds an ORDER BY list from the given sort text, accepting only the
    ' columns of our table, optionally bracketed or table-qualified, each
    ' optionally followed by ASC or DESC.
    Private Shared Function OrderByClause(ByVal strOrderBy As String) As String

        ' Only these names can ever reach the SQL text. Any other column, expression or keyword
        ' makes the method throw. The array entry is what gets emitted, not the caller's spelling,
        ' so "inventoryid" comes out as "[InventoryID]".
        Dim astrColumns As String() = {"TempInventoryID", "InventoryID", "TempInventorySelected"}
        Dim list As New List(Of String)

        ' Each comma-separated term is checked on its own. An empty string gives one empty term
        ' and throws, and Nothing fails on Split, so every Sort method needs at least one column.
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                      StringSplitOptions.RemoveEmptyEntries)
            ' A term is a column name optionally followed by one direction word. "InventoryID DESC
            ' X" has three parts and is rejected. So is the empty term left by a doubled or
            ' trailing comma.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid ORDER BY term: " & strTerm, "strOrderBy")
            End If

            Dim strName As String = astrParts(0)
            Dim intDot As Integer = strName.LastIndexOf("."c)
            ' The qualifier is dropped only when it names this table, bracketed or not, in any
            ' case. Any other prefix, such as "x.InventoryID", stays attached and then fails the
            ' column lookup below.
            If intDot >= 0 AndAlso String.Equals(strName.Substring(0, intDot).Trim("["c, "]"c), _
                                                 "iTempInventory", StringComparison.OrdinalIgnoreCase) Then
                strName = strName.Substring(intDot + 1)
            End If
            ' Only outer brackets are removed. "[iTempInventory].[InventoryID]" reduces to
            ' "InventoryID" before the lookup.
            strName = strName.Trim("["c, "]"c)

            ' The lookup ignores case but needs a whole-name match, so a partial name like
            ' "Inventory" is not accepted.
            Dim strColumn As String = Array.Find(astrColumns, _
                Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            ' A missing direction defaults to ASC. Example: "iTempInventory.[InventoryID] desc,
            ' TempInventoryID" gives "[InventoryID] DESC, [TempInventoryID] ASC".
            Dim strDirection As String = If(astrParts.Length = 2, astrParts(1).ToUpperInvariant(), "ASC")

            ' The message carries the offending term. Callers receive it wrapped in an
            ' ApplicationException, because every Sort method calls this inside its Try.
            If strColumn Is Nothing OrElse (strDirection <> "ASC" AndAlso strDirection <> "DESC") Then
                Throw New ArgumentException("Invalid ORDER BY term: " & strTerm, "strOrderBy")
            End If

            list.Add("[" & strColumn & "] " & strDirection)
        Next strTerm

        ' Terms keep the caller's order, which sets the sort priority.
        Return Join(list.ToArray, ", ")

    End Function

End Class
