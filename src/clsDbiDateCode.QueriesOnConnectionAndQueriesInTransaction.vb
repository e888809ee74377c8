Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiDateCode

    ' Tag: !Codemaker! DataSelectMethods !End!

#Region "Select Record(s) From Table `iDateCode` (Data Set)"
    ''' <summary>
    ''' Fill opens a closed connection and closes it again, and leaves an open one open. The command
    ''' carries no transaction, so this overload cannot run on a connection with a pending local
    ''' transaction. ThreadAbortException is rethrown unwrapped. Every other failure becomes an
    ''' ApplicationException with the method name in the message and the original as InnerException.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal lngDateCodeID As Long) As clsDsiDateCode

        '****************************************************************
        '* This function will return a DataSet containing all columns
        '* of the table Date Code, for a specific records. The records
        '* are identified by the method's parameters.
        '*
        '* Each parameter corresponds to a column that forms
        '* the table's PRIMARY KEY.
        '****************************************************************

        Try

            '* Build SQL SELECT statement
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode] " & _
                                   "WHERE [DateCodeID] = @DateCodeID"

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                '* Add parameters
                scCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataSet
                    Dim dsDateCode As New clsDsiDateCode

                    ' Fill puts the rows into the data set's table named "iDateCode", adding one
                    ' if the data set has none by that name. An unknown ID leaves that table
                    ' empty; it does not return Nothing.
                    daDataAdapter.Fill(dsDateCode, "iDateCode")

                    '* Return the data set
                    Return dsDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
               "clsDbiDateCode.GetRecord: " & _
               "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Filters on the columns named by the parameters. Like the ID overload, the command has no
    ''' transaction.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() _
                                     As SqlParameter) As clsDsiDateCode

        '****************************************************************
        '* This function will return a DataSet containing all columns
        '* of the table Date Code, for a specific record. The record
        '* is identified by one or more parameters. The function allows
        '* you to specify a number of parameters and thus access Date
        '* Code records based on any number of column values.
        '* 
        '* The parameters correspond to the columns that form the
        '* table's PRIMARY KEY.
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            ' Each parameter name is also the column name: "@DateCodeDescription" becomes
            ' "[DateCodeDescription] = @DateCodeDescription". Any column of iDateCode may be
            ' named, not only the key. Several parameters are joined with AND. Trim removes every
            ' leading and trailing '@'.
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the caller receives it wrapped
                    ' by the general handler below, with the method prefix added.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & "Parameter: " & spParam.ParameterName)
                End If

                '* Build SQL statement 
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                ' With an empty parameter array no WHERE clause is added and every row of the
                ' table is returned.
                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataSet
                    Dim dsDateCode As New clsDsiDateCode

                    ' The caller's SqlParameter objects now belong to this command's collection.
                    ' ADO.NET refuses to add a parameter that another collection still holds, so
                    ' build new parameter objects for each call.
                    daDataAdapter.Fill(dsDateCode, "iDateCode")

                    '* Return the data set
                    Return dsDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
               "clsDbiDateCode.GetRecord: " & _
               "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function


    ''' <summary>
    ''' Works like the GetRecord overload with parameters, except that String values are compared
    ''' with LIKE.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() _
                                     As SqlParameter) As clsDsiDateCode

        '****************************************************************
        '* This function will return a DataSet containing all columns
        '* of the table Date Code, for a specific record. The record
        '* is identified by values passed in for one or more
        '* parameters. Passing a string parameter containing the '%'
        '* wildcard character will cause the LIKE operator to be used.
        '*
        '* The parameters correspond to the columns that form the
        '* table's PRIMARY KEY.
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            ' Every String value uses LIKE, with or without '%'. So '%' and '_' in the value act
            ' as wildcards, and "A_1" also matches "AB1". Values of other types, including Nothing
            ' and DBNull, use '='. With ANSI_NULLS on, '=' does not match NULL columns.
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & "Parameter: " & spParam.ParameterName)
                End If

                '* If the value passed is a string then use the LIKE operator.
                If TypeOf spParam.Value Is String Then

                    '* Build SQL statement using LIKE operator
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] LIKE " & spParam.ParameterName)

                Else

                    '* Build SQL statement 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] = " & spParam.ParameterName)

                End If

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataSet
                    Dim dsDateCode As New clsDsiDateCode

                    daDataAdapter.Fill(dsDateCode, "iDateCode")

                    '* Return the data set
                    Return dsDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
               "clsDbiDateCode.GetRecord: " & _
               "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

#End Region

#Region "Select Schema From Table `iDateCode` (Data Row)"

#Region " Single Row "

    ''' <summary>
    ''' Reads the whole table and keeps only the first row. With no ORDER BY, the server decides
    ''' which row comes first, so this serves for the schema rather than for a particular record. An
    ''' empty table gives Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) _
                                      As clsDbiDateCode.clsDriDateCode

        '****************************************************************
        '* This function will return a Date Code DataRow
        '* with the table schema from the first record of the table.
        '* The method will return a null object if the table holds
        '* no records.
        '****************************************************************

        Dim dtrDateCode As clsDriDateCode = Nothing

        Try

            '* Build SQL SELECT statement
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Using dtDateCode As New clsDtiDateCode

                        daDataAdapter.Fill(dtDateCode)

                        If dtDateCode.Rows.Count > 0 Then

                            ' DirectCast requires clsDtiDateCode to create its rows as
                            ' clsDriDateCode. Otherwise it raises InvalidCastException, which is
                            ' wrapped below.
                            dtrDateCode = DirectCast(dtDateCode.Rows(0), clsDriDateCode)

                        End If

                    End Using

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataRow: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

        ' Nothing here means only that no row was found; every failure raises an exception
        ' instead.
        Return dtrDateCode

    End Function

    ''' <summary>
    ''' Uses the same filter rules as the GetRecord overload with parameters, but runs inside
    ''' stTransaction, which may be Nothing. When several rows match, only the first in server order
    ''' is returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() _
                                      As SqlParameter) _
                                      As clsDbiDateCode.clsDriDateCode

        '****************************************************************
        '* This function will return a Date Code DataRow
        '* with the table schema from a single record. The record will 
        '* be selected based on one or more parameters. The method will
        '* return a null object if the record is not found.
        '*
        '* The parameters correspond to the columns which form the
        '* table's PRIMARY KEY.
        '****************************************************************

        Dim dtrDateCode As clsDriDateCode = Nothing

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* Build SQL statement 
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Using dtDateCode As New clsDtiDateCode

                        daDataAdapter.Fill(dtDateCode)

                        ' Any further matching rows are discarded with the table.
                        If dtDateCode.Rows.Count > 0 Then

                            dtrDateCode = DirectCast(dtDateCode.Rows(0), clsDriDateCode)

                        End If

                    End Using

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataRow: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

        Return dtrDateCode

    End Function

    ''' <summary>
    ''' Returns a single row like GetDataRow with parameters, except that String values are compared
    ''' with LIKE. Returns Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() _
                                          As SqlParameter) As clsDbiDateCode.clsDriDateCode

        '****************************************************************
        '* This function will return a Date Code DataRow
        '* with the table schema from a single record. The record will 
        '* be selected based the parameters values. If any string 
        '* parameters contain an '%' wild card character, the LIKE 
        '* operator will be used. The method will return a null reference
        '* if the record is not found.
        '*
        '* The parameters correspond to the columns which form the
        '* table's PRIMARY KEY.
        '****************************************************************

        Dim dtrDateCode As clsDriDateCode = Nothing

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            ' Every String value uses LIKE here as well, so a pattern such as "A%" can match many
            ' rows. Only the first of them is kept.
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* If the value passed is a string then use the LIKE operator.
                If TypeOf spParam.Value Is String Then

                    '* Build SQL statement using LIKE operator
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] LIKE " & spParam.ParameterName)

                Else

                    '* Build SQL statement 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] = " & spParam.ParameterName)

                End If

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Using dtDateCode As New clsDtiDateCode

                        daDataAdapter.Fill(dtDateCode)

                        If dtDateCode.Rows.Count > 0 Then

                            dtrDateCode = DirectCast(dtDateCode.Rows(0), clsDriDateCode)

                        End If

                    End Using

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataRow: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

        Return dtrDateCode

    End Function

    ''' <summary>
    ''' Looks up the record by DateCodeID alone. AddWithValue infers bigint from the Long argument.
    ''' An unknown ID returns Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal lngDateCodeID As Long) _
                                      As clsDbiDateCode.clsDriDateCode

        '****************************************************************
        '* This function will return a Date Code DataRow
        '* with the table schema from a single record. The record will
        '* be selected based on its PRIMARY KEY. The method will return a
        '* null reference if the record is not found.
        '*
        '* Each parameter corresponds to a column that form
        '* the table's PRIMARY KEY.
        '****************************************************************

        Dim dtrDateCode As clsDriDateCode = Nothing

        Try

            '* Build SQL SELECT statement
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode] " & _
                                   "WHERE [DateCodeID] = @DateCodeID"

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Using dtDateCode As New clsDtiDateCode

                        daDataAdapter.Fill(dtDateCode)

                        If dtDateCode.Rows.Count > 0 Then

                            dtrDateCode = DirectCast(dtDateCode.Rows(0), clsDriDateCode)

                        End If

                    End Using

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataRow: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

        Return dtrDateCode

    End Function

#End Region

#Region " Multiple Rows "

    ''' <summary>
    ''' Returns every row of iDateCode. An empty table gives an empty clsDtiDateCode, never Nothing.
    ''' stTransaction may be Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) _
                                        As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DateCode DataTable with the table
        '* schema from all rows. It is normally used to load the entire
        '* table into the data grid view when loading a data entry 
        '* screen that uses embedded SQL.
        '****************************************************************

        Try

            '* Build SQL SELECT statement
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Returns all rows sorted by strOrderBy, which must name at least one column of iDateCode,
    ''' e.g. "[DateCodeID] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) _
                                        As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DateCode DataTable with the table
        '* schema from all rows. It is normally used to load the entire
        '* table into the data grid view when loading a data entry 
        '* screen that uses embedded SQL. The sort order is passed in as
        '* a string.
        '****************************************************************

        Try

            '* Only accept column names, brackets, commas and sort keywords
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
                ' The pattern admits letters, digits, underscore, whitespace, brackets, commas and
                ' dots. So "[DateCodeDescription] DESC, [DateCodeID]" passes, while quotes,
                ' semicolons, dashes and parentheses are refused. Nothing skips this check and an
                ' empty string passes it. Both leave "ORDER BY" with no column, which SQL Server
                ' rejects, and that error is wrapped below.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            '* Build SQL SELECT statement
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode] " & _
                                   "ORDER BY " & strOrderBy

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' With no parameters this returns every row, as GetDataTable does. Otherwise all named columns
    ''' must match exactly.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() _
                                        As SqlParameter) _
                                        As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DateCode DataTable with the table
        '* schema based on a number of optional paramaters. If no 
        '* parameters are passed in the function behaves exactly like
        '* GetDataTable().
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* Build SQL statement 
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Filters like the parameter overload of GetDataTable and then appends ORDER BY. strOrderBy
    ''' must name at least one column.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() _
                                            As SqlParameter) _
                                            As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DateCode DataTable with the table
        '* schema based on a number of optional paramaters. If no 
        '* parameters are passed in the function behaves exactly like
        '* GetDataTable(). The sort order is passed in as a string.
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* Build SQL statement 
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                              "] = " & spParam.ParameterName)

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Only accept column names, brackets, commas and sort keywords
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
                ' The sort text goes into the SQL as written rather than as a parameter. That is
                ' why only the listed characters are let through.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            '* Apply the order by
            strSQL = strSQL & " ORDER BY " & strOrderBy

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Works like GetDataTable with parameters, except that String values are matched with LIKE.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() _
                                            As SqlParameter) _
                                            As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DataTable with the table schema, 
        '* from all rows that match the selection criteria passed as 
        '* parameters. If a string value specified for a parameter 
        '* contains the '%' wildcard character, the function will use
        '* the LIKE operator. If no parameters are specified the function 
        '* behaves exactly like Select All.
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* If the value passed is a string then use the LIKE operator.
                If TypeOf spParam.Value Is String Then

                    '* Build SQL statement using LIKE operator
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] LIKE " & spParam.ParameterName)

                Else

                    '* Build SQL statement 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] = " & spParam.ParameterName)

                End If

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Works like GetDataTableLike and then appends ORDER BY. strOrderBy must name at least one
    ''' column.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() _
                                            As SqlParameter) _
                                            As clsDbiDateCode.clsDtiDateCode

        '****************************************************************
        '* This function will return a DataTable with the table schema, 
        '* from all rows that match the selection criteria passed as 
        '* parameters. If a string value specified for a parameter 
        '* contains the '%' wildcard character, the function will use
        '* the LIKE operator. If no parameters are specified the function 
        '* behaves exactly like Select All. The sort order is passed in 
        '* as a string.
        '****************************************************************

        Try

            '* Build SQL SELECT statement and list of parameters
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                   "[DateCodeID], " & _
                                   "[DateCodeDescription], " & _
                                   "[DateCodeIsActive] " & _
                                   "FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams

                '* Enforce usage of parameters by insisting on a leading AT sign
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                '* If the value passed is a string then use the LIKE operator.
                If TypeOf spParam.Value Is String Then

                    '* Build SQL statement using LIKE operator
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] LIKE " & spParam.ParameterName)

                Else

                    '* Build SQL statement 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                                  "] = " & spParam.ParameterName)

                End If

            Next

            '* Append the WHERE clause to the statement
            If alsWhere.Count > 0 Then

                strSQL = strSQL & " WHERE " & _
                         Join(alsWhere.ToArray, " AND ")

            End If

            '* Only accept column names, brackets, commas and sort keywords
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
                ' This check is the same as in GetDataTableSort. Nothing or an empty string still
                ' leaves ORDER BY without a column.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            '* Apply the order by
            strSQL = strSQL & " ORDER BY " & strOrderBy

            '* Create a Command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                '* Add parameters
                scCommand.Parameters.AddRange(aspParams)

                '* Create an DataAdapter object
                Using daDataAdapter As New SqlDataAdapter(scCommand)

                    '* Create and fill the DataTable
                    Dim dtDateCode As New clsDtiDateCode

                    daDataAdapter.Fill(dtDateCode)

                    '* Return the populated table
                    Return dtDateCode

                End Using

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            '* do nothing
            Throw

        Catch exError As Exception

            '* Add method information for trace.
            Throw New ApplicationException( _
                "clsDbiDateCode.GetDataTable: " & _
                "Error retrieving data from table ""iDateCode"": " & _
                exError.Message, exError)

        End Try

    End Function

#End Region

#End Region

    ' Tag: !Codemaker! DataSelectMethods !End!

End Class
