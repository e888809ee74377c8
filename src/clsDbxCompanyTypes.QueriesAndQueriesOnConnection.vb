' Reads rows from the xCompanyTypes table, always selecting CompanyTypeID, CompanyTypeName and
' CompanyTypeShow, and returns them as a typed data set, a typed data table or a single typed row.
' The GetDataSet and GetRecord methods open and close their own connection from
' ApplicationVariables.gConnectionString, while GetDataRow and GetDataTable run on a connection
' the caller supplies and leave its lifetime to the caller. Filtered variants turn each
' SqlParameter name into a column name and join the conditions with AND; the Like variants compare
' string values with LIKE instead of =. Sorted variants pass the caller's ORDER BY text through
' CheckOrderBy before appending it, and every failure except ThreadAbortException is rethrown as
' an ApplicationException that names the method and keeps the inner exception.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbxCompanyTypes
#Region "GetDataSet"
    ''' <summary>
    ''' Returns every row that meets all supplied conditions, one condition per parameter; with no
    ''' parameters the WHERE clause is left out and the whole table is returned. No wildcards are
    ''' added here, so a string value must carry its own % or _, and a plain "Contractor" matches
    ''' only that exact text.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                ' The parameter name serves as both the column name and the SQL placeholder, so it
                ' must start with '@'. A null element in the array fails here with a
                ' NullReferenceException, which the outer Catch wraps.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                ' Only values whose runtime type is String get LIKE; numbers, booleans, Nothing
                ' and DBNull all take the = branch.
                If TypeOf spParam.Value Is String Then
                    ' For example, @CompanyTypeName with the value "Con%" yields
                    ' "[CompanyTypeName] LIKE @CompanyTypeName", and the value stays in the
                    ' parameter rather than in the SQL text.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND, so two parameters give "... WHERE
                ' [CompanyTypeName] LIKE @CompanyTypeName AND [CompanyTypeShow] =
                ' @CompanyTypeShow".
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Retrieve the records
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The caller's own SqlParameter objects are attached, so their names must
                    ' match the placeholders built above. A SqlParameter can belong to only one
                    ' command's collection at a time, so passing the same objects to a second call
                    ' can fail.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        ' Rows are loaded into the data set's table named xCompanyTypes; the
                        ' adapter creates a table with that name if the data set does not already
                        ' have one.
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                ' The explicit Close comes before the Using disposes the connection, and disposal
                ' would close it in any case.
                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            ' Wraps every failure, including the parameter-name check above, in an
            ' ApplicationException that keeps the original as InnerException.
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters the same way as GetDataSetLike and orders the rows by strOrderBy, which must pass
    ''' CheckOrderBy. An invalid or Nothing order string throws while the SQL text is being built,
    ''' before any connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause. The checked text is inserted as written
            ' because column names cannot be passed as SQL parameters.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Retrieve the records
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows whose CompanyTypeID equals the given value in a new data set. An ID with no
    ''' match gives an empty xCompanyTypes table, not an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngCompanyTypeID As Long) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]" _
                   & " WHERE [CompanyTypeID] = @CompanyTypeID"

            ' Load data
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, so the value is
                    ' sent as bigint.
                    scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs the same ID lookup as GetDataSet(Long) and appends an ORDER BY from CheckOrderBy; a
    ''' bad order string throws while the SQL text is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal lngCompanyTypeID As Long) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]" _
                   & " WHERE [CompanyTypeID] = @CompanyTypeID" _
                   & " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Load data
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet(Long); only the method name in the wrapped error message
    ''' is different.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngCompanyTypeID As Long) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]" _
                   & " WHERE [CompanyTypeID] = @CompanyTypeID"

            ' Load data
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up exact matches: unlike the Like variants, every parameter, string or not, is
    ''' compared with =, so the value "Con%" matches only that literal text.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                ' For example, @CompanyTypeID with the value 5 produces "[CompanyTypeID] =
                ' @CompanyTypeID".
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Retrieve the records
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' Parameters reach the command unchanged, so each one's SQL type and value are
                    ' whatever the caller set.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds its query the same way as GetDataSetLike and returns a data set; string parameters
    ''' use LIKE and all other values use =.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanyTypes
        Try
            Dim dsReturn As clsDsxCompanyTypes
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Retrieve the records
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsReturn = New clsDsxCompanyTypes
                        sdaAdapter.Fill(dsReturn, "xCompanyTypes")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "GetDataRow"
    ''' <summary>
    ''' Reads the whole table on the caller's connection and returns only its first row, or Nothing
    ''' when the table is empty. There is no ORDER BY, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxCompanyTypes.clsDrxCompanyTypes
        Dim drReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing

        Try
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]"

            ' Load data
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbxCompanyTypes.clsDtxCompanyTypes
                        ' SqlDataAdapter.Fill opens a closed connection and closes it again
                        ' afterwards, and it leaves an open connection open, so the caller may
                        ' pass the connection in either state.
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' The cast depends on clsDtxCompanyTypes producing clsDrxCompanyTypes
                            ' rows. Any rows after the first are dropped.
                            drReturn = CType(dtTable.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        ' The Return comes after the Try so that the Nothing default reaches the caller when no
        ' row matched.
        Return drReturn
    End Function

    ''' <summary>
    ''' Applies an exact-match filter as GetRecord(ParamArray) does, but on the caller's connection,
    ''' and returns only the first matching row or Nothing. With no parameters it behaves like
    ''' GetDataRow(scConnection).
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanyTypes.clsDrxCompanyTypes
        Dim drReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                ' Every value is compared with =, whatever its type; a string pattern such as
                ' "Con%" is matched literally here.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Retrieve the record
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbxCompanyTypes.clsDtxCompanyTypes
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drReturn = CType(dtTable.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return drReturn
    End Function

    ''' <summary>
    ''' Returns the first row that meets the LIKE and = conditions built as in GetDataSetLike, or
    ''' Nothing. When a pattern matches several rows, which one comes back is not fixed, because the
    ''' query has no ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanyTypes.clsDrxCompanyTypes
        Dim drReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String

            ' Translate parameters into WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                            & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Build SQL Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Retrieve the record
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbxCompanyTypes.clsDtxCompanyTypes
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drReturn = CType(dtTable.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return drReturn
    End Function

    ''' <summary>
    ''' Looks up a row by CompanyTypeID on the caller's connection and returns the first match, or
    ''' Nothing if there is none.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal lngCompanyTypeID As Long) As clsDbxCompanyTypes.clsDrxCompanyTypes
        Dim drReturn As clsDbxCompanyTypes.clsDrxCompanyTypes = Nothing

        Try
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]" _
                   & " WHERE [CompanyTypeID] = @CompanyTypeID"

            ' Load data
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbxCompanyTypes.clsDtxCompanyTypes
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drReturn = CType(dtTable.Rows(0), clsDbxCompanyTypes.clsDrxCompanyTypes)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataRow: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try

        Return drReturn
    End Function

#End Region

#Region "GetDataTable"
    ''' <summary>
    ''' Loads every row of xCompanyTypes into a new typed table using the caller's connection. If
    ''' the table has no rows, the result is an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxCompanyTypes.clsDtxCompanyTypes
        Dim dtReturn As clsDbxCompanyTypes.clsDtxCompanyTypes

        Try
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]"

            ' Load data
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDbxCompanyTypes.clsDtxCompanyTypes
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using

            Return dtReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable but sorts by the checked strOrderBy. Here the order string is the
    ''' first argument, ahead of the connection.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection) As clsDbxCompanyTypes.clsDtxCompanyTypes
        Dim dtReturn As clsDbxCompanyTypes.clsDtxCompanyTypes

        Try
            Dim strSql As String

            ' Select statement
            strSql = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow]" _
                   & " FROM [xCompanyTypes]" _
                   & " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Load data
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtReturn = New clsDbxCompanyTypes.clsDtxCompanyTypes
                    sdaAdapter.Fill(dtReturn)
                End Using
            End Using

            Return dtReturn

        Catch tex As ThreadAbortException
            ' Transfer of control exception - Do not handle (Rethrow)
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & ex.Message, ex)
        End Try
    End Function

    ' Allow only column names (optionally table-qualified) with ASC/DESC in an ORDER BY list
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Describes one ORDER BY item: an optional qualifier followed by a dot, then a column
        ' name, each a word optionally in brackets, then an optional ASC or DESC after whitespace.
        ' \w allows only letters, digits and underscore, so spaces inside names, quotes,
        ' semicolons and parentheses cannot get through.
        Const strItem As String = "(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?"

        ' The whole string must be one or more items separated by commas, with whitespace allowed
        ' around them and case ignored for ASC and DESC. "CompanyTypeName DESC,
        ' [xCompanyTypes].[CompanyTypeID]" passes, while "CompanyTypeName; DELETE" fails at the
        ' semicolon. Nothing and an empty string also throw, because at least one word is
        ' required.
        If strOrderBy Is Nothing OrElse _
           Not Regex.IsMatch(strOrderBy, "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' Returns the string unchanged, including any leading or trailing whitespace, so it can be
        ' added straight to the SQL text.
        Return strOrderBy
    End Function

#End Region

End Class
