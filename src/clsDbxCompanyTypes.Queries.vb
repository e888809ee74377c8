Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxCompanyTypes

    ''' <summary>
    ''' Retrieves a strongly-typed DataRow object from the table "xCompanyTypes" 
    ''' with the specified Primary Key
    ''' </summary>
    ''' <param name="lngCompanyTypeID">xCompanyTypes.CompanyTypeID Primary Key</param>
    ''' <returns>clsDrxCompanyTypes or Nothing if DataRow not found with specified keys</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal lngCompanyTypeID As Long) As clsDrxCompanyTypes
        Dim drxCompanyTypes As clsDrxCompanyTypes = Nothing
        Const strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"

        Try
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSql, sqlConnection)
                    ' AddWithValue infers the SQL type from the .NET type, so a Long is sent as
                    ' bigint. The name must match "@CompanyTypeID" in the statement above.
                    sqlCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        Using dtxCompanyTypes As New clsDtxCompanyTypes
                            sqlAdapter.Fill(dtxCompanyTypes)
                            ' The filter is on the primary key, so at most one row can come back.
                            ' Rows(0) is converted to the typed row class. When no row matches,
                            ' the variable keeps its initial Nothing, and that is what is
                            ' returned.
                            If dtxCompanyTypes.Rows.Count > 0 Then drxCompanyTypes = dtxCompanyTypes.Rows(0)
                        End Using
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            ' VB takes the first Catch that matches, so this block sees every exception except
            ' ThreadAbortException. If the ThreadAbortException block moved below this one, it
            ' would never run. The original exception is kept as InnerException, and its message
            ' is repeated in the new one.
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return drxCompanyTypes
    End Function


    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" defaulting the sort order
    ''' </summary>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtxCompanyTypes
        ' There is no ORDER BY, so SQL Server returns rows in whatever order it chooses. Callers
        ' that need a stable order should use GetDataTableSort.
        Const strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
        Dim dtxCompanyTypes As clsDtxCompanyTypes

        Try
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        ' The table is created only after the connection and command exist. If any
                        ' step fails, the Catch rethrows, so the Return below is reached only once
                        ' this variable has been assigned.
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" using the specified sort order 
    ''' </summary>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxCompanyTypes
        Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] ORDER BY " & strOrderBy
        Dim dtxCompanyTypes As clsDtxCompanyTypes

        Try
            ' The statement above already contains the sort text, but it is not sent until after
            ' this check. The check has to stay ahead of the Using block, so rejected text never
            ' reaches the server. A rejection is wrapped by the generic Catch below.
            CheckOrderBy(strOrderBy)
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter 
    ''' </summary>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxCompanyTypes
        Dim dtxCompanyTypes As clsDtxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                ' This check runs before anything is added to the list, so one bad name rejects
                ' the whole call before a connection is opened. Because the throw is inside the
                ' Try, it reaches the caller wrapped in the outer ApplicationException.
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ' The column name is the parameter name with the '@' trimmed from both ends. For
                ' example, "@CompanyTypeName" gives "[CompanyTypeName] = @CompanyTypeName", so the
                ' name has to match a column exactly.
                listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            ' With no parameters the list stays empty, no WHERE clause is added, and every row is
            ' returned. Two parameters are joined as "[CompanyTypeName] = @CompanyTypeName AND
            ' [CompanyTypeShow] = @CompanyTypeShow".
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                ' The caller's SqlParameter objects are added to this command's collection. A
                ' SqlParameter can belong to only one SqlParameterCollection at a time, so passing
                ' the same objects to a second call makes AddRange throw ArgumentException.
                ' Callers need new parameter objects for each call.
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter'sParameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter  with the specified sort order
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) to sort by</param>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxCompanyTypes
        Dim dtxCompanyTypes As clsDtxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            ' With no parameters, no WHERE clause is added, and the statement goes straight to
            ' ORDER BY.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            ' The check must come before the sort text is appended and before the connection
            ' opens. The WHERE clause built above uses only parameter names, so the sort text is
            ' the only free text in the statement.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter'sParameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter qith LIKE logic instead of the typical equality operator
    ''' </summary>
    ''' <remarks>This only sets the LIKE logic for string fields. Other field data types use equality logic</remarks>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxCompanyTypes
        Dim dtxCompanyTypes As clsDtxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ' Only a value whose runtime type is String gets LIKE. A value of Nothing or
                ' DBNull.Value is not a String, so it takes the equality branch. LIKE matches by
                ' pattern only when the caller puts wildcards in the value, such as "Sup%".
                ' Without them it matches the same rows as equality, apart from trailing-space and
                ' bracket handling.
                If TypeOf sqlParam.Value Is String Then
                    listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE clause is added and every row is returned.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter's Parameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter with LIKE logic instead of the typical equality operator and with the specified sort order
    ''' </summary>
    ''' <remarks>This only sets the LIKE logic for string fields. Other field data types use equality logic</remarks>
    ''' <param name="strOrderBy">Column(s) to sort by</param>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxCompanyTypes
        Dim dtxCompanyTypes As clsDtxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                ' This follows the same rule as GetDataTableLike: String values use LIKE, and
                ' every other value, including Nothing, uses equality.
                If TypeOf sqlParam.Value Is String Then
                    listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE clause is added, and the statement goes straight to
            ' ORDER BY.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            ' The sort text is checked only after the WHERE clause is built, but before it is
            ' appended and before any connection opens.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()

                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter'sParameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter with the default sort order
    ''' </summary>
    ''' <param name="lngCompanyTypeID">xCompanyTypes.CompanyTypeID Primary Key</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal lngCompanyTypeID As Long) As clsDtxCompanyTypes
        ' The key filter is the same as in GetDataRow, but the result is the whole typed table,
        ' holding zero or one rows, instead of a single row or Nothing.
        Const strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"
        Dim dtxCompanyTypes As clsDtxCompanyTypes

        Try
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSql, sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function


    ''' <summary>
    ''' Retrieves all rows from the table "xCompanyTypes" matching the specified filter with the specified sort order 
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) to sort by</param>
    ''' <param name="lngCompanyTypeID">xCompanyTypes.CompanyTypeID Primary Key</param>
    ''' <returns>Strongly-typed clsDtxCompanyTypes</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngCompanyTypeID As Long) As clsDtxCompanyTypes
        Dim strSql As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID ORDER BY " & strOrderBy
        Dim dtxCompanyTypes As clsDtxCompanyTypes

        Try
            ' The sort text is checked before the connection opens, even though it is already part
            ' of the statement built above.
            CheckOrderBy(strOrderBy)
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSql, sqlConnection)
                    ' The parameter is a Long, sent as bigint, and must match "@CompanyTypeID" in
                    ' the statement text.
                    sqlCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dtxCompanyTypes = New clsDtxCompanyTypes
                        sqlAdapter.Fill(dtxCompanyTypes)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dtxCompanyTypes
    End Function

    ' GetDataSet() functions
    ''' <summary>
    ''' Retrieves all rows/columns from the database table "xCompanyTypes" returning a clsDsxCompanyTypes DataSet containing a DataTable named "xCompanyTypes"
    ''' </summary>
    ''' <returns> A clsDsxCompanyTypes DataSet</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsxCompanyTypes
        Const strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
        Dim dsxCompanyTypes As clsDsxCompanyTypes

        Try
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dsxCompanyTypes = New clsDsxCompanyTypes
                        ' The source table name "xCompanyTypes" makes Fill load the rows into the
                        ' dataset's table of that name. A new table is created under that name
                        ' only if the dataset does not already have one.
                        sqlAdapter.Fill(dsxCompanyTypes, "xCompanyTypes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dsxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows/columns from the database table "xCompanyTypes" returning a clsDsxCompanyTypes DataSet containing a DataTable named "xCompanyTypes" using the specified sort order
    ''' </summary>
    ''' <returns> A clsDsxCompanyTypes DataSet</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxCompanyTypes
        Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] ORDER BY " & strOrderBy
        Dim dsxCompanyTypes As clsDsxCompanyTypes

        Try
            ' The sort text is checked before the statement built above is sent. A rejected sort
            ' is wrapped by the generic Catch below.
            CheckOrderBy(strOrderBy)
            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dsxCompanyTypes = New clsDsxCompanyTypes
                        ' The rows go into the dataset table named "xCompanyTypes", as in
                        ' GetDataSet.
                        sqlAdapter.Fill(dsxCompanyTypes, "xCompanyTypes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dsxCompanyTypes
    End Function


    ''' <summary>
    ''' Retrieves all rows from the database table "xCompanyTypes" returning a clsDsxCompanyTypes DataSet containing a DataTable named "xCompanyTypes"
    ''' </summary>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>A xCompanyTypes DataSet</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Dim dsxCompanyTypes As clsDsxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            ' With no parameters, every row is loaded into the dataset's "xCompanyTypes" table.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter'sParameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dsxCompanyTypes = New clsDsxCompanyTypes
                        ' The rows go into the dataset table named "xCompanyTypes", so callers can
                        ' reach them by that name.
                        sqlAdapter.Fill(dsxCompanyTypes, "xCompanyTypes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dsxCompanyTypes
    End Function

    ''' <summary>
    ''' Retrieves all rows from the database table "xCompanyTypes" returning a clsDsxCompanyTypes DataSet containing a DataTable named "xCompanyTypes" with the specified sort order
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) to sort by</param>
    ''' <param name="aspParams">Dynamically created list of SqlParameter objects; Must include a leading @ for their parameter name and exactly match the column name in the table</param>
    ''' <returns>A xCompanyTypes DataSet</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Dim dsxCompanyTypes As clsDsxCompanyTypes
        Try
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"

            'Create the Where Clause based on the the passed in SqlParameter values
            For Each sqlParam As SqlParameter In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            ' With no parameters, no WHERE clause is added, and the statement goes straight to
            ' ORDER BY.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            ' The sort text is checked before it is appended and before the connection opens. A
            ' rejected sort is wrapped by the generic Catch below.
            CheckOrderBy(strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using sqlConnection As New SqlConnection(gConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    'Add the passed in sqlParams to the SQL DataAdapter'sParameters Collection
                    sqlCommand.Parameters.AddRange(aspParams)
                    Using sqlAdapter As New SqlDataAdapter(sqlCommand)
                        dsxCompanyTypes = New clsDsxCompanyTypes
                        ' The rows go into the "xCompanyTypes" table of the typed dataset, in the
                        ' order given by the checked sort text.
                        sqlAdapter.Fill(dsxCompanyTypes, "xCompanyTypes")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'this catch block allows CrystalReports to have it's Response.Redirect without being trapped as an error
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return dsxCompanyTypes
    End Function


End Class
