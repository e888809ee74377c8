' Reads rows of the iReturnItem table into clsDtiReturnItem, which the adapter fills directly, or
' into clsDsiReturnItem, which it fills under the table name iReturnItem. Rows can be selected by
' ReturnItemID or by caller-supplied SqlParameters, optionally with an ORDER BY clause. Every
' method builds one SELECT over the same seven columns, opens its own SqlConnection from
' ApplicationVariables.gConnectionString, and fills a new object through a SqlDataAdapter, so
' calls share no state and may run in any order. The ParamArray methods build the WHERE clause
' from the parameter names themselves, and the Like variants compare string values with LIKE
' instead of '='. Any failure other than a thread abort reaches the caller as an
' ApplicationException that carries the original exception as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReturnItem
#Region "Generated Code Do Not Modify"
#Region "GetDataTable methods"
    ''' <summary>
    ''' Returns a filled datatable matching the given parameters (LIKE for string values), sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiReturnItem
        ' Builds the WHERE clause from the parameters, checks the sort text, then fills a new
        ' clsDtiReturnItem; every step sits inside the Try, so a bad parameter name or sort clause
        ' is also reported through the wrapping Catch below.
        Try
            Dim dtiTemp As clsDtiReturnItem

            ' Holds one condition per parameter; the conditions are later joined with AND, so a
            ' row must satisfy every supplied parameter to be returned.
            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            ' An empty ParamArray leaves the list empty, so no WHERE is added and every row of the
            ' table comes back, in the requested order.
            For Each spParameter In aspParams
                ' The column name is taken from the parameter name, so the name must be '@'
                ' followed by a column name; a name that fails this check is rejected before any
                ' connection is opened.
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' A String value is compared with LIKE so that the caller can pass a pattern:
                ' @SerialNumber set to 'AB%' yields [SerialNumber] LIKE @SerialNumber. A Guid,
                ' number or date, and a Nothing value, are not String and fall through to '='.
                If TypeOf (spParameter.Value) Is String Then
                    ' Trim('@'c) strips '@' from both ends of the name, so '@JobID' gives the
                    ' bracketed column [JobID], while the placeholder on the right keeps its '@'.
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If alWhereClause.Count > 0 Then
                ' Example: parameters @JobID (a Guid) and @SerialNumber (a String) give ' WHERE
                ' [JobID] = @JobID AND [SerialNumber] LIKE @SerialNumber'. The conditions follow
                ' the order of the ParamArray.
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            ' The sort text is pasted into the SQL rather than passed as a parameter, so it may
            ' only contain word characters, square brackets, dots, whitespace and commas.
            ' 'ReturnDate DESC, [JobID]' passes; an empty string fails, as do quotes, semicolons
            ' and parentheses. A Nothing value makes Regex.IsMatch throw, and the Catch below
            ' wraps that exception.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            ' Each call opens its own connection. The nested Using blocks dispose the connection,
            ' command and adapter even when Fill throws.
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    ' The parameter objects named in the WHERE clause are the ones attached here,
                    ' so each placeholder is bound to the caller's value with no renaming.
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dtiTemp = New clsDtiReturnItem
                        ' The adapter runs the SELECT on the connection that is already open and
                        ' leaves it open; the connection closes when its Using block ends.
                        adpDb.Fill(dtiTemp)
                    End Using
                End Using
                cnDb.Close()
            End Using

            ' When no row matches, the result is an empty table, not Nothing.
            Return dtiTemp
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged instead of being wrapped, so it keeps its own
            ' type for handlers further up the stack.
            Throw
        Catch ex As Exception
            ' The wrapped message puts a method label and the table name in front of the original
            ' message; the first exception stays reachable through InnerException.
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataTable

    ''' <summary>
    ''' Returns a filled datatable off of the Primary Key
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal guidReturnItemID As System.Guid) As clsDtiReturnItem
        ' Fetches the rows whose ReturnItemID equals the given Guid. The SQL text is fixed and
        ' only the value is sent as a parameter, so this method needs no name or sort check.
        Try
            Dim dtiTemp As clsDtiReturnItem

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    ' AddWithValue infers the SQL type from the Guid, which maps to
                    ' uniqueidentifier, so the comparison with the key column needs no conversion.
                    cmdDb.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dtiTemp = New clsDtiReturnItem
                        adpDb.Fill(dtiTemp)
                    End Using
                End Using
                cnDb.Close()
            End Using

            ' When no row has that ID, the table comes back empty rather than as Nothing.
            Return dtiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataTable
    ''' <summary>
    ''' Returns a filled datatable off of the Primary Key, sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidReturnItemID As System.Guid) As clsDtiReturnItem
        ' Runs the same key lookup as GetDataTable(Guid) with an ORDER BY appended. Because the
        ' sort text is checked first, an invalid clause fails before any connection is opened.
        Try
            Dim dtiTemp As clsDtiReturnItem

            ' Uses the same character whitelist as the other sorted methods: 'ReturnDate' passes,
            ' while 'ReturnDate;' fails on the semicolon.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            ' ORDER BY must follow WHERE in SQL, so the clause goes at the very end of the fixed
            ' query.
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID ORDER BY " & strOrderBy
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dtiTemp = New clsDtiReturnItem
                        adpDb.Fill(dtiTemp)
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dtiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataTable

#End Region
#Region "GetDataSet methods"
    ''' <summary>
    ''' GetDataSet: Returns a filled dataset.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSet() As clsDsiReturnItem
        ' Loads every row of iReturnItem with no filter and no sort, so the result grows with the
        ' whole table.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        ' The second argument names the target table. The adapter fills the
                        ' dataset table called iReturnItem and creates that table if the dataset
                        ' has none by that name.
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet
    ''' <summary>
    ''' GetDataSet: Returns a filled dataset, sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiReturnItem
        ' Returns all rows, ordered by the checked clause. The check comes before the SQL is
        ' built, so an invalid clause never reaches the server.
        Try
            Dim dsiTemp As clsDsiReturnItem

            ' A clause such as 'ContactID, ReturnDate DESC' passes. A clause containing '-' or '('
            ' fails with an ApplicationException that quotes the rejected text.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] ORDER BY " & strOrderBy
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet

    ''' <summary>
    ''' GetDataSet: Returns a filled dataset.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem
        ' Every parameter becomes an equality test, even for string values, so a '%' inside a
        ' value is compared as a literal character here, while the Like variants would treat it as
        ' a wildcard.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            For Each spParameter In aspParams
                ' The name check is the same as in the other ParamArray methods; one bad name
                ' rejects the whole call, even when other names are valid.
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Example: @ContactID becomes '[ContactID] = @ContactID'. No other check is made
                ' that the name matches a real column, so a name like '@Foo' fails only when the
                ' server runs the query.
                alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If alWhereClause.Count > 0 Then
                ' With no parameters there is no WHERE clause, so this overload returns the same
                ' rows as GetDataSet().
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    ' The parameters are attached only after the SQL text is final, so the
                    ' placeholders in the text and the parameters in the collection come from the
                    ' same array.
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet
    ''' <summary>
    ''' GetDataSet: Returns a filled dataset, sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem
        ' Applies an equality filter from the parameters, then the sort clause. The WHERE part is
        ' added to the SQL before ORDER BY because SQL requires that order.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            For Each spParameter In aspParams
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Strings are compared with '=' here too, so this overload treats a '%' in a value
                ' as plain text.
                alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If alWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            ' The sort text is checked after the WHERE clause is built, so a bad parameter name is
            ' reported before a bad sort clause.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet

    ''' <summary>
    ''' GetDataSetLike: Returns a filled dataset.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem
        ' Works like GetDataSet(ParamArray) except that string values use LIKE, which allows
        ' partial matches when the caller puts wildcards in the value.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            For Each spParameter In aspParams
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Only the runtime type of Value decides the operator. A number passed as text,
                ' such as '42', is a String and therefore gets LIKE.
                If TypeOf (spParameter.Value) Is String Then
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If alWhereClause.Count > 0 Then
                ' Example: @SerialNumber = 'X%' and @ReturnQty = 3 give ' WHERE [SerialNumber]
                ' LIKE @SerialNumber AND [ReturnQty] = @ReturnQty'.
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        ' Every row that matches every condition is loaded; an empty result leaves
                        ' the iReturnItem table in the dataset with no rows.
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSetLike
    ''' <summary>
    ''' GetDataSetLike: Returns a filled dataset, sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem
        ' Combines the LIKE filter of GetDataSetLike with the checked ORDER BY of GetDataSetSort,
        ' in that order, and fills a clsDsiReturnItem instead of the table returned by
        ' GetDataTableLikeSort.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            For Each spParameter In aspParams
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' String values use LIKE and all other values use '=', the same rule as in
                ' GetDataTableLikeSort.
                If TypeOf (spParameter.Value) Is String Then
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If alWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            ' The whitelist allows several sort keys and directions, e.g. 'ReturnDate DESC,
            ' SerialNumber'. A missing sort clause is an error, not a request for unsorted rows.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet

    ''' <summary>
    ''' Returns a filled dataset off of the Primary Key
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSet(ByVal guidReturnItemID As System.Guid) As clsDsiReturnItem
        ' Runs the key lookup of GetDataTable(Guid) but fills the iReturnItem table inside a
        ' clsDsiReturnItem, for callers that need the dataset form.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    ' The value is bound as a parameter and is not pasted into the SQL, so any
                    ' Guid value can be passed as it is.
                    cmdDb.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet
    ''' <summary>
    ''' Returns a filled dataset off of the Primary Key, sorted by the given order by clause.
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidReturnItemID As System.Guid) As clsDsiReturnItem
        ' Runs the key lookup with an ORDER BY clause. On a filter that matches at most one key
        ' value, the sort only matters if that value appears in more than one row.
        Try
            Dim dsiTemp As clsDsiReturnItem

            ' The sort text is checked before the SQL string is built, so the rejected text
            ' appears only in the exception message.
            If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]+$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID ORDER BY " & strOrderBy
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetDataSet
#End Region
#Region "GetRecord methods"
    ''' <summary>
    ''' Returns a filled dataset off of the Primary Key
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal guidReturnItemID As System.Guid) As clsDsiReturnItem
        ' Runs the same query and fill as GetDataSet(Guid); only the method label in a wrapped
        ' error message differs, which lets a log show which entry point failed.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        ' The rows go into the dataset table named iReturnItem, the same target
                        ' used by every GetDataSet overload, so callers read the result the same
                        ' way.
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetRecord

    ''' <summary>
    ''' Returns a filled dataset matching the given parameters
    ''' </summary>
    ''' <remarks>
    ''' Throws an ApplicationException containing the error message.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiReturnItem
        ' Builds the same equality-only WHERE clause as GetDataSet(ParamArray) and returns every
        ' matching row; it does not limit the result to a single record.
        Try
            Dim dsiTemp As clsDsiReturnItem

            Dim alWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Dim spParameter As SqlParameter
            For Each spParameter In aspParams
                If spParameter.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Example: @JobID and @InventoryID give '[JobID] = @JobID' and '[InventoryID] =
                ' @InventoryID', which are then joined with AND.
                alWhereClause.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If alWhereClause.Count > 0 Then
                ' With no parameters the query has no filter, so every row of the table is
                ' returned.
                strSQL &= " WHERE " & Join(alWhereClause.ToArray, " AND ")
            End If

            Using cnDb As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDb.Open()
                Using cmdDb As SqlCommand = New SqlCommand(strSQL, cnDb)
                    cmdDb.Parameters.AddRange(aspParams)
                    Using adpDb As New SqlDataAdapter(cmdDb)
                        dsiTemp = New clsDsiReturnItem
                        adpDb.Fill(dsiTemp, "iReturnItem")
                    End Using
                End Using
                cnDb.Close()
            End Using

            ' The caller receives the filled dataset; when nothing matches, the iReturnItem table
            ' is present but has no rows.
            Return dsiTemp
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors here carry the GetRecord label, which tells them apart from the GetDataSet
            ' methods that run the same SQL.
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Function   'GetRecord

#End Region
#End Region
End Class   'clsDbiReturnItem
