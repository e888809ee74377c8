Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Common
Imports System.Text.RegularExpressions

''' <summary>
''' Auto-generated class to access table "xCompanies" in database
''' </summary>
''' <remarks></remarks>
Partial Friend NotInheritable Class clsDbxCompanies

#Region " Custom "

''' <summary>
''' Get records given an arbitrary criteria as a DataTable object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <param name="aspParams">SQL-Where parameter array, optional and used to determine which records to retrieve (used in LIKE clauses)</param>
''' <returns>Datatable containing specified records</returns>
''' <remarks>Does a search on records that equal the values in the array. Strings
''' are considered a special case and use a LIKE search.
''' </remarks>
Friend Shared Function GetDataTableLikeSort( _
                ByVal strOrderBy As String, _
                ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                     As clsDtxCompanies
    Try
        ' The sort is validated before any SQL is built or a connection is opened, so a bad sort
        ' fails without touching the database.
        Call ValidateOrderBy(strOrderBy)

        ' The list stays empty when no parameters are passed. No WHERE is then added, and the
        ' query returns every row of xCompanies.
        Dim aspWhereClauses As New List(Of String)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'build where clause, if necessary
        For Each objParam As SqlClient.SqlParameter In aspParams

            'validate that param name starts with "@"
            If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
            ' The StartsWith check above gives a specific message when the '@' is missing. This
            ' check rejects any other name that could not serve as a bare column name.
            Call ValidateParameterName(objParam.ParameterName)

            'if string used, special "Like" case
            If TypeOf objParam.Value Is String Then

                ' String values are used as LIKE patterns exactly as given, and no wildcards are
                ' added. So "Ab" acts like an exact match, "Ab%" matches values starting with Ab,
                ' and any '%' or '_' inside the value works as a wildcard. Any String-valued
                ' parameter takes this branch, whatever the column's type.
                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)

            Else

                ' Non-string values are compared with '='. A value of DBNull.Value gives "= NULL",
                ' which matches no rows under SQL Server's default ANSI_NULLS setting.
                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)

            End If
        Next

        'add where clause, if present
        If aspWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(aspWhereClauses.ToArray, " AND ")

        'add order by
        strSQL &= " ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            ' The connection is opened explicitly. Fill leaves an already-open connection open,
            ' and the Using block closes it even when Fill throws.
            Call connection.Open()

            ' AddRange attaches the caller's own SqlParameter objects to this command. A
            ' SqlParameter can belong to only one parameter collection at a time, so each call
            ' needs instances that no other command holds.
            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Call command.Parameters.AddRange(aspParams)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    ' The function name holds the return value. Zero matching rows give an empty
                    ' typed table, never Nothing.
                    GetDataTableLikeSort = New clsDtxCompanies() : adapter.Fill(GetDataTableLikeSort)

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using


    Catch ex As Threading.ThreadAbortException
        ' This Catch must stay ahead of the general Catch, so that a thread abort passes on as
        ' itself instead of being wrapped in ApplicationException.
        Throw

    Catch ex As Exception
        ' Every other failure, including the validation errors above, leaves as an
        ' ApplicationException that carries the original as InnerException. No partially filled
        ' table is ever returned.
        Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records for company id as a DataTable object
''' </summary>
''' <param name="lngCompanyID">Parameter company id which determine which records to retrieve</param>
''' <returns>Datatable containing specified records</returns>
''' <remarks></remarks>
Friend Shared Function GetDataTable(ByVal lngCompanyID As Long) As clsDtxCompanies
    Try


        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "WHERE [CompanyID] = @CompanyID"

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            ' The id is bound through AddWithValue, which infers SqlDbType.BigInt from the Long
            ' argument.
            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                command.Parameters.AddWithValue("@CompanyID", lngCompanyID)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    ' An unknown id gives an empty table, not Nothing or an error.
                    GetDataTable = New clsDtxCompanies() : adapter.Fill(GetDataTable)

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records for company id as a DataTable object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <param name="lngCompanyID">Parameter company id which determine which records to retrieve</param>
''' <returns>Datatable containing specified records</returns>
''' <remarks></remarks>
Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal lngCompanyID As Long) _
                As clsDtxCompanies
    Try
        ' The ORDER BY only changes the result when more than one row shares the id.
        Call ValidateOrderBy(strOrderBy)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "WHERE [CompanyID] = @CompanyID " & _
            "ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using Command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Command.Parameters.AddWithValue("@CompanyID", lngCompanyID)

                Using adapter As New SqlClient.SqlDataAdapter(Command)

                    GetDataTableSort = New clsDtxCompanies() : adapter.Fill(GetDataTableSort)

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get all records as a DataSet object
''' </summary>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Returns all records in table in a dataset
''' </remarks>
Friend Shared Function GetDataSet() As clsDsxCompanies
    ' There is no WHERE and no ORDER BY, so every row comes back in whatever order the server
    ' returns it.
    Try


        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSet = New clsDsxCompanies()
                    ' The table name must match the typed dataset's table so the rows land in its
                    ' typed table. A different name makes Fill add a separate, untyped table
                    ' instead.
                    adapter.Fill(GetDataSet, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get all records as a DataSet object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Returns all records in table in a dataset
''' </remarks>
Friend Shared Function GetDataSetSort(
            ByVal strOrderBy As String) _
                     As clsDsxCompanies
    Try
        ' Every row is returned, ordered only by the validated caller text. There is no
        ' tie-breaker, so rows with equal sort values have no guaranteed order.
        Call ValidateOrderBy(strOrderBy)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSetSort = New clsDsxCompanies()
                    adapter.Fill(GetDataSetSort, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records given an arbitrary criteria as a DataSet object
''' </summary>
''' <param name="aspParams">SQL-Where parameter array, optional and used to determine which records to retrieve</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Does a search on records that equal the values in the array.
''' </remarks>
Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsxCompanies
    Try

        ' Every parameter, strings included, becomes an '=' test here, so a '%' in a value is
        ' matched as a literal character. With no parameters, every row is returned.
        Dim aspWhereClauses As New List(Of String)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'build where clause, if necessary
        For Each objParam As SqlClient.SqlParameter In aspParams
            'validate that param name starts with "@"
            If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
            Call ValidateParameterName(objParam.ParameterName)

            'standard equality query
            aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)

        Next

        'add where clause, if present
        If aspWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(aspWhereClauses.ToArray, " AND ")

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Call command.Parameters.AddRange(aspParams)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSet = New clsDsxCompanies()
                    adapter.Fill(GetDataSet, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using


    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records given an arbitrary criteria as a DataSet object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <param name="aspParams">SQL-Where parameter array, optional and used to determine which records to retrieve</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Does a search on records that equal the values in the array.
''' </remarks>
Friend Shared Function GetDataSetSort(
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                As clsDsxCompanies
    Try
        Call ValidateOrderBy(strOrderBy)

        ' Strings use '=' here, unlike GetDataSetLikeSort. The caller's sort text is appended only
        ' after it has been validated at the top.
        Dim aspWhereClauses As New List(Of String)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'build where clause, if necessary
        For Each objParam As SqlClient.SqlParameter In aspParams
            'validate that param name starts with "@"
            If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
            Call ValidateParameterName(objParam.ParameterName)

            'standard equality query
            aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)

        Next

        'add where clause, if present
        If aspWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(aspWhereClauses.ToArray, " AND ")

        'add order by
        strSQL &= " ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Call command.Parameters.AddRange(aspParams)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSetSort = New clsDsxCompanies()
                    adapter.Fill(GetDataSetSort, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using


    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records given an arbitrary criteria as a DataSet object
''' </summary>
''' <param name="aspParams">SQL-Where parameter array, optional and used to determine which records to retrieve (used in LIKE clauses)</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Does a search on records that equal the values in the array. Strings
''' are considered a special case and use a LIKE search.
''' </remarks>
Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsxCompanies
    ' This is the LIKE search of GetDataSetLikeSort without an ORDER BY, so the row order is left
    ' to the server.
    Try

        'empty where clause list (array)
        Dim aspWhereClauses As New List(Of String)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'build where clause, if necessary
        For Each objParam As SqlClient.SqlParameter In aspParams

            'validate that param name starts with "@"
            If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
            Call ValidateParameterName(objParam.ParameterName)

            'if string used, special "Like" case
            If TypeOf objParam.Value Is String Then

                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)

            Else

                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)

            End If
        Next

        'add where clause, if present
        If aspWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(aspWhereClauses.ToArray, " AND ")

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Call command.Parameters.AddRange(aspParams)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSetLike = New clsDsxCompanies()
                    ' Rows are filled into the typed "xCompanies" table. An empty parameter array
                    ' fills it with every row.
                    adapter.Fill(GetDataSetLike, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using


    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get records given an arbitrary criteria as a DataSet object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <param name="aspParams">SQL-Where parameter array, optional and used to determine which records to retrieve (used in LIKE clauses)</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks>Does a search on records that equal the values in the array. Strings
''' are considered a special case and use a LIKE search.
''' </remarks>
Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsxCompanies
    Try
        ' Validation comes first here too, so an invalid sort throws before the WHERE clauses are
        ' built or the database is contacted.
        Call ValidateOrderBy(strOrderBy)

        'empty where clause list (array)
        Dim aspWhereClauses As New List(Of String)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies]"

        'build where clause, if necessary
        For Each objParam As SqlClient.SqlParameter In aspParams

            'validate that param name starts with "@"
            If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
            Call ValidateParameterName(objParam.ParameterName)

            'if string used, special "Like" case
            If TypeOf objParam.Value Is String Then

                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] LIKE " & objParam.ParameterName)

            Else

                aspWhereClauses.Add("[" & objParam.ParameterName.Trim("@"c) & "] = " & objParam.ParameterName)

            End If
        Next

        'add where clause, if present
        If aspWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(aspWhereClauses.ToArray, " AND ")

        'add order by
        strSQL &= " ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                Call command.Parameters.AddRange(aspParams)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSetLikeSort = New clsDsxCompanies()
                    adapter.Fill(GetDataSetLikeSort, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using


    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get record by company id as a DataSet object
''' </summary>
''' <param name="lngCompanyID">Parameter company id which determine which records to retrieve</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks></remarks>
Friend Shared Function GetDataSet(ByVal lngCompanyID As Long) As clsDsxCompanies
    ' An unknown id gives a dataset whose xCompanies table is empty, not Nothing.
    Try

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "WHERE [CompanyID] = @CompanyID"

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                command.Parameters.AddWithValue("@CompanyID", lngCompanyID)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSet = New clsDsxCompanies()
                    adapter.Fill(GetDataSet, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Get record by company id as a DataSet object
''' </summary>
''' <param name="strOrderBy">SQL-ORDER BY, used in query statement</param>
''' <param name="lngCompanyID">Parameter company id which determine which records to retrieve</param>
''' <returns>Dataset containing specified records</returns>
''' <remarks></remarks>
Friend Shared Function GetDataSetSort(
            ByVal strOrderBy As String, _
            ByVal lngCompanyID As Long) _
                As clsDsxCompanies
    Try
        ' The sort text is checked before the connection opens. A rejected sort reaches the caller
        ' wrapped by the Catch below.
        Call ValidateOrderBy(strOrderBy)

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "WHERE [CompanyID] = @CompanyID " & _
            "ORDER BY " & strOrderBy

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                command.Parameters.AddWithValue("@CompanyID", lngCompanyID)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetDataSetSort = New clsDsxCompanies()
                    adapter.Fill(GetDataSetSort, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetDataSet: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Gets a company typed dataset.
''' </summary>
''' <param name="lngCompanyID">Parameter company id which determine which records to retrieve</param>
''' <returns>A company typed dataset.</returns>
''' <remarks></remarks>
Friend Shared Function GetRecord(ByVal lngCompanyID As Long) As clsDsxCompanies
    ' This runs the same query as GetDataSet(Long). An unknown id likewise returns a dataset with
    ' an empty xCompanies table.
    Try

        'build SQL
        Dim strSQL As String = _
            "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
            "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] " & _
            "FROM [xCompanies] " & _
            "WHERE [CompanyID] = @CompanyID"

        'create connection and command
        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Call connection.Open()

            Using command As New SqlClient.SqlCommand(strSQL, connection)

                'add parameters to command object
                command.Parameters.AddWithValue("@CompanyID", lngCompanyID)

                Using adapter As New SqlClient.SqlDataAdapter(command)

                    GetRecord = New clsDsxCompanies()
                    adapter.Fill(GetRecord, "xCompanies")

                End Using
            End Using

            'connection is also closed automatically at the End Using
            Call connection.Close()
        End Using

    Catch ex As Threading.ThreadAbortException
        Throw

    Catch ex As Exception
        Throw New ApplicationException("clsDbxCompanies.GetRecord: Error retrieving data from table ""xCompanies"": " & ex.Message, ex)

    End Try
End Function

''' <summary>
''' Ensures an ORDER BY clause consists only of column references with optional sort directions
''' </summary>
Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)
    ' Each sort item is either a bracketed name (any characters except ']') or a bare run of
    ' letters, digits, '_', '#', '$' or '@'. It may be dotted into several parts and followed by
    ' ASC or DESC. Expressions, function calls, quotes and semicolons never match. Digits count as
    ' name characters, so "2 DESC" is accepted and sorts by the second selected column,
    ' CompanyCode.
    Const strColumn As String = "(?:\[[^\]]+\]|[\w#$@]+)(?:\.(?:\[[^\]]+\]|[\w#$@]+))*(?:\s+(?:ASC|DESC))?"
    ' Nothing is rejected before the regex runs. An empty or blank string fails because at least
    ' one item is required. Items are separated by commas with any whitespace around them, and the
    ' match ignores case, so "[CompanyName] desc, CompanyCode" passes and "CompanyName;" does not.
    ' Text that passes is appended to the SQL unchanged, so whatever this pattern accepts reaches
    ' the server as written.
    If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "\s*(?:,\s*" & strColumn & "\s*)*$", RegexOptions.IgnoreCase) Then
        ' This is raised inside the caller's Try, so it reaches callers wrapped in a second
        ' ApplicationException, with this one as InnerException.
        Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
    End If
End Sub

''' <summary>
''' Ensures a parameter name is a plain identifier that can also serve as a column name
''' </summary>
Private Shared Sub ValidateParameterName(ByVal strParameterName As String)
    ' The name must be '@' followed by at least one letter, digit, '_', '#', '$' or '@', with no
    ' spaces or ']', so it cannot close the bracketed column reference early. The same text
    ' becomes the column name after Trim strips every leading and trailing '@'. For example,
    ' "@CompanyCode" filters on [CompanyCode], and so does "@CompanyCode@", which still binds to
    ' the parameter named "@CompanyCode@".
    If Not Regex.IsMatch(strParameterName, "^@[\w#$@]+$") Then
        Throw New ApplicationException("Invalid parameter name. Parameter: " & strParameterName)
    End If
End Sub

#End Region

End Class
