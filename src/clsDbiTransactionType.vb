Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiTransactionType

#Region "   Class Methods"

    ''' <summary>
    ''' Accepts only word characters, whitespace, square brackets, dots and commas, so quotes,
    ''' semicolons, parentheses and hyphens are all rejected. Nothing and an empty string both
    ''' return True. Example: "[iTransactionTypeNo] DESC, iTransactionTypeID" passes, while
    ''' "iTransactionTypeNo;x" fails on the semicolon.
    ''' </summary>
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' Allows column names, brackets, commas, dots and sort directions only.
        Return String.IsNullOrEmpty(strOrderBy) OrElse Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]+$")
    End Function

    ''' <summary>
    ''' Returns the first row of the result, or Nothing when no row has this ID. Callers must test
    ''' for Nothing before reading fields.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngiTransactionTypeID As Long) As clsDriTransactionType
        ' PURPOSE: To return a transaction type as a data row
        '
        ' Accepts: Primary key fields
        ' Returns: Data table containing a single clsDriTransactionType object.
        '          Last record otherwise
        Dim drResult As clsDriTransactionType = Nothing

        ' Any failure, including opening the connection, is rethrown as ApplicationException with
        ' the original exception as InnerException. The Using blocks release the connection,
        ' command and adapter on both paths.
        Try
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]" & _
                " WHERE [iTransactionTypeID] = " & "@iTransactionTypeID"

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define the values of the SQL parameters.
                    dbmData.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        Using datTable As New clsDtiTransactionType()
                            ' Fill the data table with the result returned by the command.
                            dbaData.Fill(datTable)

                            '.NET 4.0 - Assign Table.Rows(0) instead of the entire table to return a DataRow instead of DataTable.
                            If datTable.Rows.Count > 0 Then drResult = datTable.Rows(0)
                        End Using
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            ' This Catch must stay ahead of the generic one; otherwise a thread abort would be
            ' wrapped in ApplicationException. It is rethrown unchanged.
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        ' Still Nothing here when the query returned no rows; errors never reach this line because
        ' every Catch throws.
        Return drResult
    End Function

    ''' <summary>
    ''' Unfiltered and unsorted, so row order is whatever SQL Server returns and may change between
    ''' calls.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiTransactionType
        ' PURPOSE: To return all transaction types as a data table.
        '
        ' Accepts: Nothing.
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        ' The table is created only after the connection opens. If anything
                        ' throws, the method exits through the Catch, so an unassigned datResult
                        ' is never returned.
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        ' Reached only after Fill succeeded. No rows gives an empty table, not Nothing.
        Return datResult
    End Function

    ''' <summary>
    ''' The sort text is inserted into the SQL as written, so it must name columns of
    ''' iTransactionType; an unknown column fails at execution and is wrapped below.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
            As clsDtiTransactionType
        ' PURPOSE: To return all transaction types as a data table using the preferred sort order.
        '
        ' Accepts: SQL Order By values
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' This throw sits inside the Try, so the generic Catch below wraps it. Callers receive
            ' an ApplicationException whose InnerException carries the "Invalid sort order"
            ' message. The check runs before any connection is opened.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]" & _
                " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' Every parameter becomes an exact-match condition. Passing no parameters returns the whole
    ''' table, like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransactionType
        ' PURPOSE: To return transaction types that match the criteria as a data table.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                ' A name without '@' would produce a placeholder SQL Server cannot bind, so it is
                ' refused before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' Each parameter name does double duty: trimmed of '@' it becomes the bracketed
                ' column, and unchanged it is the placeholder. Example: "@iTransactionTypeNo"
                ' gives "[iTransactionTypeNo] = @iTransactionTypeNo". The name goes into the SQL
                ' text as it stands, so it must be an existing column of iTransactionType or
                ' execution fails.
                strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strSqlWhere.Count > 0 Then
                ' Conditions are joined with AND, so every parameter must match. Example: two
                ' parameters give " WHERE [a] = @a AND [b] = @b". An empty parameter array adds no
                ' WHERE clause and returns every row.
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' The same SqlParameter objects that named the columns above now carry the
                    ' values, so names and values cannot drift apart. AddRange rejects a
                    ' SqlParameter that already belongs to another command's collection, so each
                    ' call needs its own parameter instances.
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' Combines the exact-match filter of GetDataTable with a validated ORDER BY appended after the
    ''' WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransactionType
        ' PURPOSE: To return transaction types that match the criteria
        '   as a data table using the preferred sort order.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        '          SQL Order By values
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strSqlWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If
            ' The sort text is checked only after the WHERE list is built, so a parameter missing
            ' its '@' is reported before a bad sort order.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' Same as the filtered GetDataTable, except that String values are compared with LIKE instead
    ''' of =.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransactionType
        ' PURPOSE: To return transaction types that match the criteria as a data table.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' Only String values become LIKE patterns, and the caller supplies any % or _
                ' wildcards in the value. Example: "Rec%" matches every description starting with
                ' "Rec", while "Rec" alone matches only equal text. Numbers, dates and DBNull take
                ' the = branch below. Under SQL Server's default NULL handling, "= NULL" matches
                ' no row.
                If TypeOf spParam.Value Is String Then
                    strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strSqlWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' LIKE filter for String values and = for others, followed by the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiTransactionType
        ' PURPOSE: To return transaction types that match the criteria
        '   as a data table using the preferred sort order.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        '          SQL Order By values 
        ' Returns: Data table containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' String values give LIKE and any other type gives =, so the column type decides
                ' nothing here; only the .NET type of Value does.
                If TypeOf spParam.Value Is String Then
                    strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        spParam.ParameterName)
                Else
                    strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strSqlWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If
            ' The sort text is checked only after the WHERE list is built, so a parameter name
            ' error is reported first. Like the other checks, it is wrapped by the generic Catch.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' Same query as GetDataRow, but returns the whole table. An ID with no match gives an empty
    ''' table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngiTransactionTypeID As Long) As clsDtiTransactionType
        ' PURPOSE: To return all transaction types as a data table for the given transaction type.
        '
        ' Accepts: Primary key fields
        ' Returns: Data table containing clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]" & _
                " WHERE [iTransactionTypeID] = " & "@iTransactionTypeID"

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define the values of the SQL parameters.
                    dbmData.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' The ORDER BY only has an effect when more than one row shares this ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal lngiTransactionTypeID As Long) As clsDtiTransactionType
        ' PURPOSE: To return all transaction types as a data table for the given transaction type using the preferred sort order.
        '
        ' Accepts: SQL Order By values. 
        '          Primary key fields 
        ' Returns: Data table containing clsDriTransactionType objects.
        '          Last record otherwise

        Dim datResult As clsDtiTransactionType

        Try
            ' Validated before the SQL text is built; the throw is wrapped by the generic Catch
            ' below.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]" & _
                " WHERE [iTransactionTypeID] = " & "@iTransactionTypeID" & _
                " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define the values of the SQL parameters.
                    dbmData.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        datResult = New clsDtiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(datResult)
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return datResult
    End Function

    ''' <summary>
    ''' Returns all rows in the data set table "iTransactionType", in no guaranteed order.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiTransactionType
        ' PURPOSE: To return all transaction types as a data set.
        '
        ' Accepts: Nothing.
        ' Returns: Data set containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim dsData As clsDsiTransactionType

        Try
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        ' Fill with a table name loads rows into the data set table called
                        ' "iTransactionType". If the data set already defines that table, its
                        ' columns are used; otherwise Fill creates the table.
                        dsData = New clsDsiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(dsData, "iTransactionType")
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        ' Reached only after Fill succeeded. An empty result still returns a data set, not
        ' Nothing.
        Return dsData
    End Function

    ''' <summary>
    ''' Data set counterpart of GetDataTableSort; the sort text must pass IsSafeOrderBy before any
    ''' SQL runs.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTransactionType
        ' PURPOSE: To return all transaction types as a data set using the preferred sort order.
        '
        ' Accepts: SQL Order By values
        ' Returns: Data set containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim dsData As clsDsiTransactionType

        Try
            ' A rejected sort order never opens a connection; the message is wrapped by the
            ' generic Catch.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]" & _
                " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        dsData = New clsDsiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(dsData, "iTransactionType")
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Exact-match filtering only. Unlike GetDataTableLike, String values are compared with = here.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        ' PURPOSE: To return transaction types that match the criteria as a data set.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        ' Returns: Data set containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim dsData As clsDsiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' Same mapping as the table overloads: "@x" becomes "[x] = @x", and the name must
                ' be a real column.
                strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strSqlWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        dsData = New clsDsiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(dsData, "iTransactionType")
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Exact-match filter plus validated ORDER BY, returned inside the data set table
    ''' "iTransactionType".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        ' PURPOSE: To return transaction types that match the criteria
        '   as a data set using the preferred sort order.
        '
        ' Accepts: A list of SqlParameters.
        '          This SqlParameter object must as the very first character have @, followed
        '          by the the name of the SQL field the table this data adapter is to be used for
        '          SQL Order By values
        ' Returns: Data set containing one or more clsDriTransactionType objects.
        '          Last record otherwise

        Dim dsData As clsDsiTransactionType

        Try
            ' Define a query to get all transaction types that match the parameters.
            Dim strSqlWhere As New List(Of String)
            ' Define the command text (an SQL SELECT statement).
            Dim strSql As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription]" & _
                " FROM [iTransactionType]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                strSqlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If strSqlWhere.Count > 0 Then
                strSql &= " WHERE " & Join(strSqlWhere.ToArray(), " AND ")
            End If
            ' Checked after the WHERE list, so a parameter name error is reported first.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            ' Define a database connection.
            Using dbcData As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the database connection.
                dbcData.Open()

                ' Define a database command.
                Using dbmData As New SqlCommand(strSql, dbcData)
                    ' Parameters are attached to this command only after the SQL text is complete,
                    ' so a validation failure leaves them unattached.
                    dbmData.Parameters.AddRange(aspParams)

                    ' Define a data adapter.
                    Using dbaData As New SqlDataAdapter(dbmData)
                        dsData = New clsDsiTransactionType()

                        ' Fill the data table with the result returned by the command.
                        dbaData.Fill(dsData, "iTransactionType")
                    End Using
                End Using

                ' Close the database connection.
                dbcData.Close()
            End Using
        Catch exError As ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: " & _
                "Error retrieving data from table ""iTransactionType"": " & exError.Message, exError)
        End Try

        Return dsData
    End Function

#End Region

End Class
