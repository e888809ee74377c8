Partial Friend NotInheritable Class clsDbxFormMenu


#Region "Methods - Table Adapter"
#Region "Methods - Table Adapter - GetDataTable"

#Region "Methods - Table Adapter - GetDataTable Overloads"
    ''' <summary>
    ''' Returns the matching rows as a typed table rather than a data set. strOrderBy is appended to
    ''' the SQL text as it stands, so it is checked first; the ID is sent as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidFormMenuID As System.Guid) As clsDbxFormMenu.clsDtxFormMenu

        '=============================================================================================
        ' @@ _DbxElement_Comments @@ :
        ' Function Purpose:
        '   This function is used to get a record from the table "xFormMenu" by FormMenuID.
        ' Parameters:
        '   strOrderBy - The ORDER BY clause.
        '   guidFormMenuID - The unique identifier for this record.
        ' Returns:
        '   Returns a typed Datatable (clsDbxFormMenu.clsDtxFormMenu)
        '=============================================================================================
        Try
            ' This runs inside the Try, so a rejected clause reaches the caller as the
            ' ApplicationException below, with the original ArgumentException as InnerException.
            CheckOrderByClause(strOrderBy)
            '---------------------------------------------------------------------------------------------------
            ' 1) Create the sql statement use a variable.
            ' 2) Create the Sql Connection object
            ' 3) Create the Sql Command object
            ' 4) Add parameter(s) to the sql command object.
            ' 5) Create the DataAdapter Object
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID ORDER BY " & strOrderBy
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                ' The connection is opened before Fill, so Fill leaves it open. The Using blocks
                ' still close and dispose the connection, command and adapter when the Return
                ' leaves them or an exception escapes.
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    sqlCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
                    '(5 & 6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dtxFormMenu As New clsDtxFormMenu
                        ' Fill matches result columns to the typed table's columns by name, so
                        ' renaming a column in the SELECT list changes which typed column receives
                        ' it. An unknown ID gives an empty table, not an error.
                        sqlDataAdapter.Fill(dtxFormMenu)
                        '(8)
                        Return dtxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            ' This is caught ahead of the general handler so an aborting thread's exception is
            ' rethrown as it stands instead of being wrapped in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other error is wrapped here, including a rejected ORDER BY clause or a failed
            ' connection, and the original stays in InnerException. The message text names
            ' GetDataTable, not this overload.
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataTable: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#End Region

#Region "Methods - TableAdapter - GetDataSet"

#Region "Methods - TableAdapter - GetDataSet Overloads"
#Region "Methods - TableAdapter - GetDataSet Overload 1: _dbxElement.GetDataSet()"

    ''' <summary>
    ''' Returns every row of xFormMenu with no filter and no ORDER BY, so the row order is whatever
    ''' the server returns.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get all records from the table "xFormMenu".
        ' Parameters:
        '   None
        ' Returns:
        '   Returns a typed DataSet (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            '---------------------------------------------------------------------------------------------------
            ' 1) Create the sql statement use a variable.
            ' 2) Create the Sql Connection object
            ' 3) Create the Sql Command object
            ' 4) Create the DataAdapter Object
            ' 5) Create the typed dataset
            ' 6) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(5)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(6)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(7)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 1a: _dbxElement.GetDataSetSort(ByVal strOrderBy as string)"

    ''' <summary>
    ''' This is the same full-table read as GetDataSet(), ordered by the caller's clause, e.g.
    ''' "[FormMenuOrder], [FormMenuChildOrder]".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get all records from the table "xFormMenu".
        ' Parameters:
        '   strOrderBy - The ORDER BY clause.
        ' Returns:
        '   Returns a typed DataSet (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            ' The clause is checked before any SQL is built or any connection is opened, so a
            ' rejected value never reaches the server.
            CheckOrderByClause(strOrderBy)
            '---------------------------------------------------------------------------------------------------
            ' 1) Create the sql statement use a variable.
            ' 2) Create the Sql Connection object
            ' 3) Create the Sql Command object
            ' 4) Create the DataAdapter Object
            ' 5) Create the typed dataset
            ' 6) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] ORDER BY " & strOrderBy
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(5)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(6)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(7)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 2: _dbxElement.GetDataSet(ByVal ParamArray aspParams As SqlClient.SqlParameter())"
    ''' <summary>
    ''' Builds one equality test per parameter, joined with AND, and takes each column name from the
    ''' parameter name. Called with no parameters, it runs the bare SELECT and returns the whole
    ''' table. The GetDataSet* overloads all use the same error message text, so only the inner
    ''' exception and the stack tell them apart.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get records from the table "xFormMenu" depending on the params
        '   given.
        ' Parameters:
        '   ParamArray aspParams As SqlClient.SqlParameter()
        '       An array of sql parameters that make up the where clause of the final sql statement
        '       that gets executed.
        ' Returns:
        '   Returns a typed dataset (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            '---------------------------------------------------------------------------------------------------
            ' 1) Create a WHERE clause based on the parameters given.
            ' 2) Create the sql statement use a variable.
            ' 3) Create the Sql Connection object
            ' 4) Create the Sql Command object
            ' 5) Add parameter(s) to the sql command object.
            ' 6) Create the DataAdapter Object
            ' 7) Create the typed dataset
            ' 8) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strColListWithAlias As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            ' You have to add a WHERE clause or the entire table gets returned and depending on the amount of 
            ' records, this could take a lot of memory.
            ' Parameters must be parsed because the syntaxis is different.
            '   EXAMPLE:
            '       WHERE
            '           [SomeColumn] is Greater Than or Equal To @SomeColumnFrom
            '       AND [SomeColumn] is Less Than or Equal To @SomeColumnTo
            '       AND [SomeColumn] is Equal To @SomeColumn
            '-------------------------------------------------------------------------------------------
            '(2)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            ' Every parameter name is checked before the connection opens. One bad name stops the
            ' whole call with the wrapped ApplicationException.
            For Each prmParam In aspParams
                ' If the parameter name does not start with an "@" then throw an error.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Trim strips "@" from both ends, so "@PrivilegeID" yields "[PrivilegeID] =
                ' @PrivilegeID". Each parameter name must therefore equal a column name of
                ' xFormMenu; an unknown name fails only when the server runs the query.
                strColListWithAlias.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' This is skipped for an empty array, because "WHERE" with no condition is invalid
            ' SQL.
            If strColListWithAlias.Count > 0 Then
                strSql &= " WHERE " & Join(strColListWithAlias.ToArray, " AND ")
            End If
            '(3)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                ' The caller's parameter objects are added to this command's collection. A
                ' SqlParameter can belong to only one collection, so each call needs freshly built
                ' parameter objects.
                sqlConnection.Open()
                '(4)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(5)
                    sqlCommand.Parameters.AddRange(aspParams)
                    '(6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(8)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(9)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 2a: _dbxElement.GetDataSetSort(ByVal strOrderBy as string, ByVal ParamArray aspParams As SqlClient.SqlParameter())"
    ''' <summary>
    ''' Uses the same filter as GetDataSet(params), with the caller's ORDER BY appended after the
    ''' WHERE clause, the order SQL requires.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get records from the table "xFormMenu" depending on the params
        '   given.
        ' Parameters:
        '   ParamArray aspParams As SqlClient.SqlParameter()
        '       An array of sql parameters that make up the where clause of the final sql statement
        '       that gets executed.
        ' Returns:
        '   Returns a typed dataset (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            ' This is checked before the parameter loop, so a bad clause is reported even when a
            ' parameter name is also bad.
            CheckOrderByClause(strOrderBy)
            '---------------------------------------------------------------------------------------------------
            ' 1) Create a WHERE clause based on the parameters given.
            ' 2) Create the sql statement use a variable.
            ' 3) Create the Sql Connection object
            ' 4) Create the Sql Command object
            ' 5) Add parameter(s) to the sql command object.
            ' 6) Create the DataAdapter Object
            ' 7) Create the typed dataset
            ' 8) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strColListWithAlias As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            ' You have to add a WHERE clause or the entire table gets returned and depending on the amount of 
            ' records, this could take a lot of memory.
            ' Parameters must be parsed because the syntaxis is different.
            '   EXAMPLE:
            '       WHERE
            '           [SomeColumn] is Greater Than or Equal To @SomeColumnFrom
            '       AND [SomeColumn] is Less Than or Equal To @SomeColumnTo
            '       AND [SomeColumn] is Equal To @SomeColumn
            '-------------------------------------------------------------------------------------------
            '(2)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            For Each prmParam In aspParams
                ' If the parameter name does not start with an "@" then throw an error.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                strColListWithAlias.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            If strColListWithAlias.Count > 0 Then
                ' With no parameters, the statement becomes the whole table followed directly by
                ' ORDER BY.
                strSql &= " WHERE " & Join(strColListWithAlias.ToArray, " AND ")
            End If
            ' ADD The ORDER BY CLAUSE
            strSql &= " ORDER BY " & strOrderBy
            '(3)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(4)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(5)
                    sqlCommand.Parameters.AddRange(aspParams)
                    '(6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(8)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(9)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 3: _dbxElement.GetDataSetLike(ByVal ParamArray aspParams As SqlClient.SqlParameter())"
    ''' <summary>
    ''' Works like GetDataSet(params), but string values are compared with LIKE and all other values
    ''' with "=". Wildcards come from the caller: "Inv%" matches names starting with "Inv", while a
    ''' value without "%" or "_" matches only that text.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get records from the table "xFormMenu" depending on the params
        '   given.  Each param is added to the where clause of the sql statement using the "LIKE"
        '   comparison operator.
        ' Parameters:
        '   ParamArray aspParams As SqlClient.SqlParameter()
        '       An array of sql parameters that make up the where clause of the final sql statement
        '       that gets executed.
        ' Returns:
        '   Returns a typed dataset (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            '---------------------------------------------------------------------------------------------------
            ' 1) Create a WHERE clause based on the parameters given.
            ' 2) Create the sql statement use a variable.
            ' 3) Create the Sql Connection object
            ' 4) Create the Sql Command object
            ' 5) Add parameter(s) to the sql command object.
            ' 6) Create the DataAdapter Object
            ' 7) Create the typed dataset
            ' 8) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strColList As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            ' You have to add a WHERE clause or the entire table gets returned and depending on the amount of 
            ' records, this could take a lot of memory.
            ' Parameters must be parsed because the syntaxis is different.
            '   EXAMPLE:
            '       WHERE
            '           [SomeColumn] Like @SomeColumn
            '-------------------------------------------------------------------------------------------
            '(2)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            For Each prmParam In aspParams
                ' If the parameter name does not start with an "@" then throw an error.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' The test uses the runtime type of Value, not the parameter's SqlDbType, so an
                ' NVarChar parameter holding a number still gets "=". A DBNull value also takes
                ' the "=" branch. With SQL Server's default ANSI_NULLS setting, a comparison with
                ' NULL matches no row.
                If TypeOf prmParam.Value Is String Then
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If strColList.Count > 0 Then
                strSql &= " WHERE " & Join(strColList.ToArray, " AND ")
            End If
            '(3)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(4)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(5)
                    sqlCommand.Parameters.AddRange(aspParams)
                    '(6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(8)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(9)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 3a: _dbxElement.GetDataSetLikeSort(ByVal strOrderBy as string, ByVal ParamArray aspParams As SqlClient.SqlParameter())"
    ''' <summary>
    ''' Uses the LIKE-or-equals filter of GetDataSetLike, with the caller's ORDER BY appended after
    ''' the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to get records from the table "xFormMenu" depending on the params
        '   given.  Each param is added to the where clause of the sql statement using the "LIKE"
        '   comparison operator.
        ' Parameters:
        '   ParamArray aspParams As SqlClient.SqlParameter()
        '       An array of sql parameters that make up the where clause of the final sql statement
        '       that gets executed.
        ' Returns:
        '   Returns a typed dataset (clsDbxFormMenu.clsDsxFormMenu)
        '=============================================================================================
        Try
            ' The clause is checked before the parameter loop builds any SQL.
            CheckOrderByClause(strOrderBy)
            '---------------------------------------------------------------------------------------------------
            ' 1) Create a WHERE clause based on the parameters given.
            ' 2) Create the sql statement use a variable.
            ' 3) Create the Sql Connection object
            ' 4) Create the Sql Command object
            ' 5) Add parameter(s) to the sql command object.
            ' 6) Create the DataAdapter Object
            ' 7) Create the typed dataset
            ' 8) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strColList As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            ' You have to add a WHERE clause or the entire table gets returned and depending on the amount of 
            ' records, this could take a lot of memory.
            ' Parameters must be parsed because the syntaxis is different.
            '   EXAMPLE:
            '       WHERE
            '           [SomeColumn] Like @SomeColumn
            '-------------------------------------------------------------------------------------------
            '(2)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            For Each prmParam In aspParams
                ' If the parameter name does not start with an "@" then throw an error.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' This follows the same rule as GetDataSetLike: LIKE for a String value, "=" for
                ' anything else.
                If TypeOf prmParam.Value Is String Then
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If strColList.Count > 0 Then
                strSql &= " WHERE " & Join(strColList.ToArray, " AND ")
            End If
            ' ADD The ORDER BY CLAUSE
            strSql &= " ORDER BY " & strOrderBy
            '(3)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(4)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(5)
                    sqlCommand.Parameters.AddRange(aspParams)
                    '(6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(8)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(9)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 4: _dbxElement.GetDataSet(ByVal guidFormMenuID As System.GUID)"
    ''' <summary>
    ''' Returns the rows whose FormMenuID equals the given Guid, in no set order; an unknown ID
    ''' yields an empty table. AddWithValue sends a Guid as uniqueidentifier.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidFormMenuID As System.Guid) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to retrieve all rows for a specified Primary key (or index). 
        '   It auto-generates from the "xFormMenu" table keys.
        ' Parameters:
        '   Param: FormMenuID - The unique identifier for this record.
        '       Type: ByVal guidFormMenuID As System.GUID
        ' Returns:
        '   A dataset of records that match the criteria
        '=============================================================================================
        Try
            '---------------------------------------------------------------------------------------------------
            ' 1) Create the sql statement use a variable.
            ' 2) Create the Sql Connection object
            ' 3) Create the Sql Command object
            ' 4) Add parameter(s) to the sql command object.
            ' 5) Create the DataAdapter Object
            ' 6) Create a typed dataset
            ' 7) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    sqlCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
                    '(5)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(6)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(7)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(8)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - TableAdapter - GetDataSet Overload 4a: _dbxElement.GetDataSetSort(ByVal strOrderBy as string, ByVal guidFormMenuID As System.GUID)"
    ''' <summary>
    ''' Same as GetDataSet(guid), ordered by the caller's clause, which is checked first.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidFormMenuID As System.Guid) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to retrieve all rows for a specified Primary key (or index). 
        '   It auto-generates from the "xFormMenu" table keys.
        ' Parameters:
        '   Param: FormMenuID - The unique identifier for this record.
        '       Type: ByVal guidFormMenuID As System.GUID
        ' Returns:
        '   A dataset of records that match the criteria
        '=============================================================================================
        Try
            CheckOrderByClause(strOrderBy)
            '---------------------------------------------------------------------------------------------------
            ' 1) Create the sql statement use a variable.
            ' 2) Create the Sql Connection object
            ' 3) Create the Sql Command object
            ' 4) Add parameter(s) to the sql command object.
            ' 5) Create the DataAdapter Object
            ' 6) Create a typed dataset
            ' 7) Load the results into the typed dataset
            '---------------------------------------------------------------------------------------------------
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID ORDER BY " & strOrderBy
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    sqlCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
                    '(5)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(6)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(7)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(8)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region
#End Region
#End Region
#End Region

#Region "Methods - Table Adapter Row"
#Region "Methods - Table Adapter Row - GetRecord"

#Region "Methods - Table Adapter Row - GetRecord Overloads"

#Region "Methods - Table Adapter Row - GetRecord Overload 1: _dbxElement.GetRecord(ByVal guidFormMenuID As System.GUID)"

    ''' <summary>
    ''' Returns the same data set as GetDataSet(guid). Nothing limits the result to one row, and an
    ''' unknown ID gives an empty table rather than an error, so callers reading one record need to
    ''' check Rows.Count.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidFormMenuID As System.Guid) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to retrieve a row for a specified Primary key (or index). 
        '   It auto-generates from the "xFormMenu" table keys.
        ' Parameters:
        '   Param: FormMenuID - The unique identifier for this record.
        '       Type: ByVal guidFormMenuID As System.GUID
        ' Returns:
        '   A dataset of records that match the criteria
        '===============================================================================================================>
        Try
            '(1)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
            '(2)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                '(3)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(4)
                    sqlCommand.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
                    '(5)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(6)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(7)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(8)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using

        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "Methods - Table Adapter Row - GetRecord Overload 2: GetRecord(GetRecord(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu)"
    ''' <summary>
    ''' Runs the same SQL as GetDataSet(params). The result is not cut to one row, and with no
    ''' parameters every row of the table comes back. Zero rows is not an error.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu
        '=============================================================================================
        ' @@ _DbxElement_Comments @@:
        ' Function Purpose:
        '   This function is used to retrieve a row for specified params. 
        ' Parameters:
        '   ParamArray aspParams As SqlClient.SqlParameter()
        '       An array of sql parameters that make up the where clause of the final sql statement.
        ' Returns:
        '   a row that matches the criteria(s)
        '===============================================================================================================>
        Try
            '------------------------------------------------------------
            '(1)
            Dim strColListWithAlias As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            ' You have to add a WHERE clause or the entire table gets returned and depending on the amount of 
            ' records, this could take a lot of memory.
            ' Parameters must be parsed because the syntaxis is different.
            '   EXAMPLE:
            '       WHERE
            '           [SomeColumn] is Greater Than or Equal To @SomeColumnFrom
            '       AND [SomeColumn] is Less Than or Equal To @SomeColumnTo
            '       AND [SomeColumn] is Equal To @SomeColumn
            '------------------------------------------------------------
            '(2)
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            For Each prmParam In aspParams
                ' If the parameter name does not start with an "@" then throw an error.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                strColListWithAlias.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            If strColListWithAlias.Count > 0 Then
                strSql &= " WHERE " & Join(strColListWithAlias.ToArray, " AND ")
            End If
            '(3)
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                ' (4)
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    '(5)
                    sqlCommand.Parameters.AddRange(aspParams)
                    '(6)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        '(7)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        '(8)
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        '(9)
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "Methods - Table Adapter Row - GetRecord Overload 3: _dbxElement.GetRecordLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) "
    ''' <summary>
    ''' Runs the same SQL as GetDataSetLike: LIKE for string values, "=" for the rest, joined with
    ''' AND. There is no row limit, and calling it with no parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxFormMenu.clsDsxFormMenu

        '---------------------------------------------------------------------------------------------------
        ' Retrieve a row using parameter name(s) .
        '
        ' Arguments:
        '       aspParams - Sql parameters
        '
        ' Return : A populated typed dataset.
        '---------------------------------------------------------------------------------------------------

        Try
            '------------------------------------------------------------
            ' Create a WHERE clause based on the parameters given.
            '
            ' EXAMPLE:
            '      WHERE
            '      [SomeColumn] is Greater Than or Equal To @SomeColumnFrom
            '      AND [SomeColumn] is Less Than or Equal To @SomeColumnTo
            '    AND [SomeColumn] is Equal To @SomeColumn
            '------------------------------------------------------------
            Dim strColList As New Generic.List(Of String)
            Dim prmParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
            ' Parameter names must begin with "@".
            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Use "Like" syntax if the parameter is a string.
                If TypeOf prmParam.Value Is String Then
                    ' For example, "@FormMenuName" holding "%Stock%" yields "[FormMenuName] LIKE
                    ' @FormMenuName", which matches any name containing "Stock".
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    strColList.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If strColList.Count > 0 Then
                strSql &= " WHERE " & Join(strColList.ToArray, " AND ")
            End If
            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    ' AddRange throws if a SqlParameter is already held by another command's
                    ' collection. That error surfaces here as the wrapped ApplicationException.
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        Dim dsxFormMenu As New clsDsxFormMenu
                        ' Rows go into the data set's table named "xFormMenu". If no table has
                        ' that name, Fill adds a new untyped one, so this name has to match the
                        ' typed table's name.
                        sqlDataAdapter.Fill(dsxFormMenu, "xFormMenu")
                        Return dsxFormMenu
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch exThreadEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " & ex.Message, ex)
        End Try
    End Function
#End Region
#End Region
#End Region
#End Region

#Region "Methods - Helpers"
    ''' <summary>
    ''' Guards strOrderBy, which is concatenated into the SQL text and cannot be sent as a
    ''' parameter. Any character other than a letter, digit, underscore, whitespace, square bracket,
    ''' comma or dot rejects the clause. "[FormMenuOrder] DESC, FormMenuName" passes.
    ''' "ISNULL(FormMenuOrder, 0)" fails on the parentheses, and a quote, semicolon or dash fails
    ''' too.
    ''' </summary>
    Private Shared Sub CheckOrderByClause(ByVal strOrderBy As String)
        ' The ORDER BY clause may only hold column names, brackets, dots, commas and spaces.
        If strOrderBy IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "[^\w\s\[\],\.]") Then
            ' Nothing and an empty string pass this check. The callers shown then append "ORDER BY
            ' " with no column, which the server rejects when the query runs.
            Throw New System.ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
    End Sub
#End Region

End Class
