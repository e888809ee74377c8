#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports System.Collections.Generic
Imports System.Threading

#End Region

Partial Friend NotInheritable Class clsDbiJobContactType

    'No Constructors

#Region " Public Methods "

#Region " Get Data Objects "

#Region " Get Data Rows "

    ''' <summary>
    ''' Returns the first row matching every parameter by equality, or Nothing when no row matches.
    ''' There is no ORDER BY, so which of several matching rows comes first is not fixed. An empty
    ''' parameter list returns the first row of the whole table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDriJobContactType
        'Create a typed data row reference so that it is nothing by default
        Dim drData As clsDriJobContactType = Nothing
        ' ThreadAbortException is caught first and rethrown unchanged, so an aborting thread is
        ' not turned into an ApplicationException. Every other failure, including connection and
        ' SQL errors, is wrapped with the method name, and the original is kept as the inner
        ' exception.
        Try

            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' This check runs before any connection opens, so a bad name fails without
                ' touching the database. The ApplicationException thrown here is caught below and
                ' wrapped again in the method's own ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter name doubles as the column name. For example,
                ' "@JobContactTypeIsActive" becomes "[JobContactTypeIsActive] =
                ' @JobContactTypeIsActive". Names must therefore match columns of iJobContactType
                ' exactly, apart from the leading '@'.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must match every parameter. For example,
            ' two parameters give " WHERE [A] = @A AND [B] = @B". With no parameters there is no
            ' WHERE clause and the whole table is read.
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")

            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                ' Each call opens and disposes its own connection, so nothing is held open between
                ' calls.
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    ' A SqlParameter already held by another command's collection cannot be added
                    ' again, so callers pass fresh parameter objects on each call.
                    cmSql.Parameters.AddRange(aspParams)
                    ' The typed table exists only inside this block, and only its first row is
                    ' kept.
                    Using daData As New SqlClient.SqlDataAdapter(cmSql), _
                          dtData As New clsDtiJobContactType
                        'Fill the data table
                        daData.Fill(dtData)
                        'Check to see that a record exists
                        If dtData.Rows.Count > 0 Then
                            'Retrieve the first record as the typed data row
                            drData = CType(dtData.Rows(0), clsDriJobContactType)
                        End If
                    End Using
                End Using
                ' Close is explicit here, but the Using block also closes the connection when it
                ' is left early by an error.
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data row
        Return drData

    End Function

    ''' <summary>
    ''' Works like GetDataRow, but String values are compared with LIKE, so the caller puts any
    ''' wildcards in the value, for example "Ph%". A value with no wildcards matches much as
    ''' equality would. Returns Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDriJobContactType
        'Create a typed data row reference so that it is nothing by default
        Dim drData As clsDriJobContactType = Nothing
        Try

            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only values that are actually String use LIKE. Nothing, DBNull, Guid and Boolean
                ' values keep the "=" comparison.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")

            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddRange(aspParams)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql), _
                          dtData As New clsDtiJobContactType
                        'Fill the data table
                        daData.Fill(dtData)
                        'Check to see that a record exists
                        If dtData.Rows.Count > 0 Then
                            'Retrieve the first record as the typed data row
                            drData = CType(dtData.Rows(0), clsDriJobContactType)
                        End If
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data row
        Return drData

    End Function

    ''' <summary>
    ''' Looks up rows by ID through a bound parameter and returns the first, or Nothing when the ID
    ''' is not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidJobContactTypeID As Guid) As clsDriJobContactType
        'Create a typed data row reference so that it is nothing by default
        Dim drData As clsDriJobContactType = Nothing
        Try

            'Build the SQL statement
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType] " & _
                                   "WHERE [JobContactTypeID] = @JobContactTypeID"
            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    ' AddWithValue infers the UniqueIdentifier type from the Guid argument.
                    cmSql.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql), _
                          dtData As New clsDtiJobContactType
                        'Fill the data table
                        daData.Fill(dtData)
                        'Check to see that a record exists
                        If dtData.Rows.Count > 0 Then
                            'Retrieve the first record as the typed data row
                            drData = CType(dtData.Rows(0), clsDriJobContactType)
                        End If
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data row
        Return drData

    End Function

#End Region

#Region " Get Data Tables "

    ''' <summary>
    ''' Reads every row. Returns an empty typed table, not Nothing, when the table holds no rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try

            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        ' Fill adds rows to the typed table, which is created just before so each
                        ' call starts empty.
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' strOrderBy is placed into the SQL text as written, not bound as a parameter. It must be a
    ''' valid ORDER BY list such as "[JobContactTypeDescription] ASC". An empty string leaves a bare
    ''' ORDER BY, and the query fails with a wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try

            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType] " & _
                                   "ORDER BY " & strOrderBy

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter by equality. An empty parameter list returns the
    ''' whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try
            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddRange(aspParams)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' Equality filter plus sort. The parameter-name rule and the raw strOrderBy rule both apply
    ''' here.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try
            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' ORDER BY is appended only after the WHERE clause is complete, because T-SQL requires
            ' WHERE to come before ORDER BY.
            strSql &= " ORDER BY " & strOrderBy

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddRange(aspParams)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' Returns all rows where String values match with LIKE and other values match by equality.
    ''' Returns an empty table when nothing matches.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try
            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddRange(aspParams)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' Combines the LIKE filter with a raw ORDER BY list. The WHERE clause is finished before ORDER
    ''' BY is appended.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try
            'Build the WHERE clause
            Dim strWhere As New List(Of String)
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            ' strOrderBy goes into the text as written, after any WHERE clause.
            strSql &= " ORDER BY " & strOrderBy

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddRange(aspParams)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' Returns a typed table holding the rows with this ID, empty when none match.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidJobContactTypeID As Guid) _
    As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try

            'Build the SQL statement
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType] " & _
                                   "WHERE [JobContactTypeID] = @JobContactTypeID"
            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

    ''' <summary>
    ''' The ID filter is bound as a parameter, while strOrderBy goes into the text as written.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal guidJobContactTypeID As Guid) As clsDtiJobContactType
        'Declare the data table
        Dim dtData As clsDtiJobContactType
        Try

            'Build the SQL statement
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType] " & _
                                   "WHERE [JobContactTypeID] = @JobContactTypeID " & _
                                   "ORDER BY " & strOrderBy

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    cmSql.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data table
                        dtData = New clsDtiJobContactType
                        daData.Fill(dtData)
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data table
        Return dtData

    End Function

#End Region

#Region " Get Data Sets "

    ''' <summary>
    ''' Fills a typed data set with every row of iJobContactType.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiJobContactType
        'Declare the data set
        Dim dsData As clsDsiJobContactType
        Try

            'Build the SQL statement
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType]"

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data set
                        dsData = New clsDsiJobContactType
                        ' Rows are loaded into the data set's table named iJobContactType. If the
                        ' data set had no table of that name, the adapter would add a plain
                        ' DataTable of that name instead.
                        daData.Fill(dsData, "iJobContactType")
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data set
        Return dsData

    End Function

    ''' <summary>
    ''' Works like GetDataSet, with the same raw ORDER BY rule as GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiJobContactType
        'Declare the data set
        Dim dsData As clsDsiJobContactType
        Try

            'Build the SQL statement
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                                          "[JobContactTypeDescription], " & _
                                          "[JobContactTypeIsActive] " & _
                                   "FROM [iJobContactType] " & _
                                   "ORDER BY " & strOrderBy

            'Create a new sql connection using the application connection string
            Using cnSql As New SqlClient.SqlConnection(gConnectionString)
                cnSql.Open()
                Using cmSql As New SqlClient.SqlCommand(strSql, cnSql)
                    Using daData As New SqlClient.SqlDataAdapter(cmSql)
                        'Create and fill the data set
                        dsData = New clsDsiJobContactType
                        daData.Fill(dsData, "iJobContactType")
                    End Using
                End Using
                cnSql.Close()
            End Using

        Catch expThreadAbort As ThreadAbortException

            'Pass thread aborts on unchanged
            Throw

        Catch expError As Exception
            Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & _
                                           expError.Message, expError)
        End Try

        'Return the built data set
        Return dsData

    End Function

#End Region

#End Region

#End Region

End Class
