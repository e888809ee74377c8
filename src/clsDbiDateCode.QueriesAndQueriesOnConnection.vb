' Reads rows of the iDateCode table into typed data set, data table and data row objects, and
' every query selects the same three columns. The data set functions create, open and dispose
' their own connection from the application connection string. The row and table functions run on
' a connection the caller passes in and leave its open or closed state to the adapter. Filtered
' variants turn each SqlParameter name into a column name and join the conditions with AND. Sorted
' variants append an ORDER BY that must first pass ValidateOrderBy, and every function rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading


Partial Friend NotInheritable Class clsDbiDateCode
#Region " Select Functions "

    ''' <summary>
    ''' Returns a new data set holding every iDateCode row that matches all given parameters, or the
    ''' whole table when none are passed. Each parameter is both a value and a filter on the column
    ''' named by its name without the '@', so the caller picks columns only through parameter names.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode


        Try
            Dim lstWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                ' Names must start with '@' because the same name is written into the SQL as the
                ' placeholder. A name such as "DateCodeID" is rejected here, and the Catch below
                ' then wraps that exception like any other.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values are matched with LIKE, so the caller supplies any wildcards:
                ' @DateCodeDescription set to "Q%" gives [DateCodeDescription] LIKE
                ' @DateCodeDescription and matches descriptions starting with Q. Other values,
                ' such as a Boolean for DateCodeIsActive, are matched with equality.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@DateCodeID" becomes the
                    ' column [DateCodeID].
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With two parameters the clause reads WHERE [DateCodeDescription] LIKE
            ' @DateCodeDescription AND [DateCodeIsActive] = @DateCodeIsActive. An empty parameter
            ' array leaves the query without a WHERE clause.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' The connection lives only inside this function, so callers need no open connection
            ' of their own.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    ' The parameters that named the columns are bound as the values, so each
                    ' placeholder built above has exactly one matching value.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        ' Rows are loaded into the table named iDateCode inside the typed data
                        ' set. When nothing matches, the data set is still returned, with that
                        ' table holding no rows.
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            ' A thread abort is passed on as is instead of being wrapped below.
            Throw
        Catch ex As Exception
            ' Any other failure, including a bad parameter name, reaches the caller as an
            ' ApplicationException whose message carries the prefix and whose InnerException is
            ' the original error.
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters the same way as GetDataSetLike and orders the result by strOrderBy, which comes
    ''' first because a ParamArray must be the last argument.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' The sort text is spliced into the SQL rather than bound as a parameter, so it goes
            ' through ValidateOrderBy first. A rejected value throws inside the Try and is wrapped
            ' by the Catch. For example, "DateCodeDescription DESC" yields ORDER BY
            ' DateCodeDescription DESC after any WHERE clause.
            strSql &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a data set holding the rows whose DateCodeID equals lngDateCodeID, or with an empty
    ''' iDateCode table when none match.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngDateCodeID As Long) As clsDsiDateCode

        Try
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, which gives a
                    ' bigint parameter.
                    cmdCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same lookup as GetDataSet with a sort appended. Because the validated sort is
    ''' concatenated while strSql is built, a bad sort throws before any connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngDateCodeID As Long) As clsDsiDateCode

        Try
            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    cmdCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and load as GetDataSet(Long); only the function name in the error
    ''' message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngDateCodeID As Long) As clsDsiDateCode

        Try
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    cmdCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetRecord: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a data set filtered by exact matches on the columns named by the parameters, or the
    ''' whole table when none are given.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Unlike the Like variants, every parameter is compared with '=' whatever its
                ' type. A string must therefore match the column exactly, and a '%' in it is taken
                ' literally rather than as a wildcard.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetRecord: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same LIKE and '=' filter as GetDataSetLike and loads the same way; the two differ
    ''' only in the text of the error message.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode


        Try
            Dim lstWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                Dim dtsReturn As clsDsiDateCode
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSql, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                        dtsReturn = New clsDsiDateCode
                        sdaAdapter.Fill(dtsReturn, "iDateCode")
                    End Using
                End Using
                scConnection.Close()
                Return dtsReturn
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetRecord: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Select Row Functions "

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. The query has
    ''' no ORDER BY, so which row comes first is left to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriDateCode

        Dim driReturn As clsDriDateCode = Nothing
        Try
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"

            ' The caller's connection is never opened, closed or disposed here.
            ' SqlDataAdapter.Fill opens it for the load if it is closed and closes it again
            ' afterwards, and it leaves an already open connection open.
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' The whole result is loaded into a temporary typed table, and the returned
                    ' row keeps its link to that table.
                    Using dttData As New clsDtiDateCode
                        sdaAdapter.Fill(dttData)
                        ' Only the first row is kept; any further rows go away with the table.
                        If dttData.Rows.Count > 0 Then driReturn = CType(dttData.Rows(0), clsDriDateCode)
                    End Using
                End Using
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return driReturn

    End Function

    ''' <summary>
    ''' Returns the first row matching every parameter by equality on the column its name points to,
    ''' or Nothing when none match. The connection is handled as in GetDataRow(SqlConnection).
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriDateCode

        Dim driReturn As clsDriDateCode = Nothing
        Try
            Dim lstWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dttData As New clsDtiDateCode
                        sdaAdapter.Fill(dttData)
                        If dttData.Rows.Count > 0 Then driReturn = CType(dttData.Rows(0), clsDriDateCode)
                    End Using
                End Using
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return driReturn

    End Function

    ''' <summary>
    ''' Works like the equality overload above, except that String values are compared with LIKE.
    ''' Because '%' and '_' then act as wildcards, several rows may match, and only the first is
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriDateCode

        Dim driReturn As clsDriDateCode = Nothing
        Try
            Dim lstWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dttData As New clsDtiDateCode
                        sdaAdapter.Fill(dttData)
                        If dttData.Rows.Count > 0 Then driReturn = CType(dttData.Rows(0), clsDriDateCode)
                    End Using
                End Using
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return driReturn

    End Function

    ''' <summary>
    ''' Looks up rows with the given DateCodeID on the caller's connection and returns the first, or
    ''' Nothing if no row has that value.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long) As clsDriDateCode

        Dim driReturn As clsDriDateCode = Nothing
        Try
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID"

            Using cmdCommand As New SqlCommand(strSql, scConnection)
                cmdCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dttData As New clsDtiDateCode
                        sdaAdapter.Fill(dttData)
                        If dttData.Rows.Count > 0 Then driReturn = CType(dttData.Rows(0), clsDriDateCode)
                    End Using
                End Using
            End Using
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return driReturn

    End Function

#End Region

#Region " Select Table Functions "

    ''' <summary>
    ''' Loads every iDateCode row into a new typed table through the caller's connection, and the
    ''' adapter restores the connection's state after Fill.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiDateCode

        Try
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode]"
            Dim dtiReturn As clsDtiDateCode
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    dtiReturn = New clsDtiDateCode
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
            ' When iDateCode has no rows, an empty table is returned, not Nothing.
            Return dtiReturn
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Does the same load as GetDataTable, sorted by strOrderBy once ValidateOrderBy accepts it. A
    ''' rejected sort throws before the command is created.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiDateCode

        Try
            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive]" & _
                " FROM [iDateCode] ORDER BY " & ValidateOrderBy(strOrderBy)
            Dim dtiReturn As clsDtiDateCode
            Using cmdCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    dtiReturn = New clsDtiDateCode
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
            Return dtiReturn
        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Helper Functions "

    ' Accepts only a list of column names, each optionally followed by ASC or DESC.
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' A null input is rejected before the regex runs, since Regex.IsMatch throws on Nothing.
        ' Names are letters, digits and underscores, optionally bracketed, with ASC or DESC in any
        ' letter case. For example, "[DateCodeDescription] desc, DateCodeID" passes, while
        ' "DateCodeID;" or an expression with parentheses fails. Names are not checked against the
        ' table's columns, so an unknown name passes here and fails only when the server runs the
        ' query.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The input comes back unchanged, with its spacing and brackets, so the ORDER BY text is
        ' exactly what the caller passed.
        Return strOrderBy

    End Function

#End Region


End Class
