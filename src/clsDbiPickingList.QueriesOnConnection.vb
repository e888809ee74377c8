Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiPickingList

    ''' <summary>
    ''' Checks that an ORDER BY list holds only column names with an optional ASC or DESC.
    ''' </summary>
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean
        ' A null list is rejected here. The callers throw their ArgumentException inside their own
        ' Try, so it reaches them as an ApplicationException with the ArgumentException as
        ' InnerException.
        If strOrderBy Is Nothing Then Return False
        ' Each comma-separated term is checked on its own. An empty string or a trailing comma
        ' such as "ItemID," produces an empty term, which fails because the pattern needs at least
        ' one word character.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Accepted examples are "ItemID" and "[PickingSlipID] desc", since ASC and DESC are
            ' matched without regard to case. Rejected examples are "t.ItemID", which has a dot,
            ' "ItemID NULLS FIRST", and any term containing quotes, semicolons, parentheses or
            ' comment markers.
            If Not Regex.IsMatch(strTerm, "^\s*\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then Return False
        Next
        Return True
    End Function

#Region "GetDataTable"

#Region "unfiltered"
    ''' <summary>
    ''' Gets entire table in {table}DataTable object in sorted order. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As Data.SqlClient.SqlConnection) As clsDtiPickingList
        ' Fill opens the connection if it is closed and closes it again when done, but leaves an
        ' already open connection open, so the caller owns its lifetime. The command never sets
        ' Transaction, so a connection with a pending local transaction makes Fill throw.
        Try
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            ' Column names cannot be passed as SqlParameters, so the ORDER BY text is concatenated
            ' into the statement. The IsValidOrderBy check above is the only thing limiting what
            ' reaches the server through this string.
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList] ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList). 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return the filled DataTable. 
                    Return dti
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' This must stay ahead of the general catch. VB tries Catch clauses in order, and this
            ' one lets a thread abort pass on as itself rather than being wrapped in an
            ' ApplicationException.
            Throw

        Catch ex As Exception
            ' The original exception, for example a SqlException, survives only as InnerException.
            ' Callers that react to specific database errors must look there.
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingList
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            ' These same SqlParameter objects are attached to this call's command further down. A
            ' SqlParameter can belong to only one command's collection, so callers must build new
            ' objects for each call rather than reuse them. Passing Nothing instead of an array
            ' makes this loop throw NullReferenceException, which arrives wrapped like any other
            ' error.
            For Each sp As SqlParameter In aspParams
                ' Without the leading "@", the column and the placeholder would both be the same
                ' bare word, for example "[ItemID] = ItemID". SQL Server would read that as the
                ' column compared with itself, which is true for every row where the column is not
                ' NULL.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                ' The parameter name does double duty. With the "@" trimmed it is the column name,
                ' and as is it is the placeholder, so "@ItemID" yields "[ItemID] = @ItemID". A
                ' name that is not a column of iPickingList fails on the server, and the caller
                ' receives that error wrapped by the catch below.
                al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' An empty ParamArray leaves out WHERE and returns the whole table. Two or more
            ' parameters are joined with AND, so every condition must hold.
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList) object. 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return the filled DataTable object. 
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingList
        ' This uses the same filter building as GetDataTable with parameters, then appends the
        ' sort list after the WHERE clause, which is the order SQL requires.
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            ' The sort list is checked after the WHERE loop, so when both are bad, the
            ' parameter-name error is the one reported.
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            strSQLStatement += " ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList) object. 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return the filled DataTable object. 
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects with LIKE vs. = operator for string columns...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingList
        ' This is the same as GetDataTable with parameters, except that String values are compared
        ' with LIKE instead of "=".
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                ' The operator follows the runtime type of the parameter's Value, not its
                ' SqlDbType, and only a String value gets LIKE. A value left as Nothing or set to
                ' DBNull.Value falls through to "=", and under the default ANSI_NULLS setting "=
                ' NULL" matches no rows, so this cannot find rows where a column is empty.
                If TypeOf (sp.Value) Is String Then
                    ' The caller supplies any wildcards. For example, "@PickingListNote" with
                    ' value "urg%" gives "[PickingListNote] LIKE @PickingListNote" and matches
                    ' notes starting with "urg". A value with no % or _ behaves much like
                    ' equality.
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList) object. 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return the filled DataTable object. 
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects with LIKE vs. = operator for string columns...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingList
        ' This combines LIKE filtering with a sort. The sort list obeys the rules of
        ' IsValidOrderBy, and it is checked only after the filter terms.
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                If TypeOf (sp.Value) Is String Then
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            strSQLStatement += " ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList) object. 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return the filled DataTable object. 
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function
#End Region

#Region "PickingListID"


    ''' <summary>
    ''' Gets the row matching the primary key in {table}DataTable object. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                        ByVal lngPickingListID As Int64) As clsDtiPickingList
        ' An ID with no matching row returns an empty table, not Nothing, so callers must test the
        ' row count.
        Try
            ' AddWithValue infers the SQL type from the Int64, so the key goes to the server as
            ' bigint.
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList] WHERE [PickingListID] = @PickingListID"
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the primary key Parameter object to the Command object. 
                scCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList). 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return a DataTable object containing the matching record for the primary key. 
                    Return dti

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets the row matching the primary key in {table}DataTable object. 
    ''' </summary>
    ''' <returns>Return a {table}DataTable object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, _
                                            ByVal lngPickingListID As Int64) As clsDtiPickingList
        ' A sort on a lookup by ID only changes the result if several rows share that ID. The list
        ' must still pass IsValidOrderBy, so Nothing or an empty string fails even here.
        Try
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList] WHERE [PickingListID] = @PickingListID ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the primary key Parameter object to the Command object. 
                scCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create Typed DataTable object (clsDtiPickingList). 
                    Dim dti As New clsDtiPickingList
                    'Fill the Typed DataTable object (clsDtiPickingList). 
                    sdaAdapter.Fill(dti)
                    'Return a DataTable object containing the matching record for the primary key. 
                    Return dti

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

#End Region


#End Region

#Region "GetDataSet"

#Region "DataSet"

    ''' <summary>
    ''' Gets entire table in clsDsiPickingList object format. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As Data.SqlClient.SqlConnection) As clsDsiPickingList
        ' This takes no filter and no sort, so row order is whatever the server returns.
        Try
            ' Fill puts the rows into the dataset table named "iPickingList" and adds a new plain
            ' table if none has that name. The typed table in clsDsiPickingList must carry exactly
            ' this name for its typed accessors to see the rows. The same holds in every
            ' GetDataSet method below.
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets entire table in clsDsiPickingList object format in sorted order. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As Data.SqlClient.SqlConnection) As clsDsiPickingList
        ' The sort list is checked before the statement is built, so a bad list fails before any
        ' command is created.
        Try
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList] ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList
        ' This builds the same WHERE clause as GetDataTable with parameters, including the rule
        ' that each parameter name, less its "@", must be a column name. The rows go into the
        ' dataset instead of a table.
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As Data.SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList
        ' This is the dataset form of the filtered sort. The WHERE terms come first and the sort
        ' list is validated and appended after them.
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            strSQLStatement += " ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects with LIKE vs. = operator for string columns...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList
        ' This is the dataset form of the LIKE filter. Only parameters whose Value is a String get
        ' LIKE, and all others get "=".
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                If TypeOf (sp.Value) Is String Then
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Gets all records from the table which matches one or more Parameter objects with LIKE vs. = operator for string columns...used for WHERE clause statement. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As Data.SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList
        ' This is the dataset form of the LIKE filter with a sort. The same Value-type rule
        ' decides between LIKE and "=", and the sort list is checked last.
        Dim strSQLStatement As String
        Dim al As List(Of String)

        Try
            'Build the SELECT statement. 
            al = New List(Of String)
            strSQLStatement = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sp.ParameterName)
                End If
                If TypeOf (sp.Value) Is String Then
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    al.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If al.Count > 0 Then strSQLStatement += " WHERE " + Join(al.ToArray, " AND ")
            If Not IsValidOrderBy(strOrderBy) Then Throw New ArgumentException("Invalid ORDER BY clause: " + strOrderBy)
            strSQLStatement += " ORDER BY " + strOrderBy
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the Parameter object to the Command object. 
                scCmd.Parameters.AddRange(aspParams)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return filled DataSet object. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

#End Region


#Region "PickingListID"

    ''' <summary>
    ''' Gets the row matching the primary key in {table}DataTable object. 
    ''' </summary>
    ''' <returns>Return a clsDsiPickingList object.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As Data.SqlClient.SqlConnection, _
                                      ByVal lngPickingListID As Int64) As clsDsiPickingList
        ' This is the dataset form of the lookup by PickingListID. An ID with no matching row
        ' returns a dataset whose table is empty rather than Nothing.
        Try
            Dim strSQLStatement As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList] WHERE [PickingListID] = @PickingListID"
            'Create Command object with the SELECT command... 
            Using scCmd As New Data.SqlClient.SqlCommand(strSQLStatement, scConnection)
                'Add the primary key Parameter object to the Command object. 
                scCmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                'Create DataAdapter object with the Select Command object is reference to the Fill. 
                Using sdaAdapter As New Data.SqlClient.SqlDataAdapter(scCmd)
                    'Create typed DataSet object (clsDsiPickingList). 
                    Dim ds As New clsDsiPickingList
                    'Fill the typed DataSet object (clsDsiPickingList). 
                    sdaAdapter.Fill(ds, "iPickingList")
                    'Return a DataSet object containing the matching record for the primary key. 
                    Return ds

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " + ex.Message, ex)

        End Try
    End Function

#End Region

#End Region

End Class
