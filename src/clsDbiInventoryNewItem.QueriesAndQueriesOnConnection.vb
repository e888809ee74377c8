Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewItem

#Region " GetRecord Functions "

    ' Purpose: Gets a record on clsDsiInventoryNewItem based on provided parameters

    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        ' Opens and closes its own connection from ApplicationVariables.gConnectionString, unlike
        ' the overloads below that take one. Rows go into the data set's table named
        ' iInventoryNewItem. If the data set has no table by that name, Fill adds a new untyped
        ' one. A ThreadAbortException passes through unwrapped. Any other error reaches the caller
        ' as an ApplicationException with the original as InnerException.
        Try

            ' Define local variables
            Dim dsiInventoryNewItem As clsDsiInventoryNewItem
            ' One condition is built per parameter. The parameter objects themselves are added to
            ' the command later. AddRange rejects a parameter already held by another command's
            ' collection, so callers pass fresh objects on each call.
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                ' Each parameter name doubles as the column name, so it must start with the '@'
                ' the placeholder needs. Without it this throws before any connection is opened,
                ' and the catch below wraps the error.
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends. For example, "@InventoryNewItemItemNo" yields
                ' "[InventoryNewItemItemNo] = @InventoryNewItemItemNo". A name that is not a
                ' column of the table fails at the server, not here.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must match every parameter. With no
            ' parameters there is no WHERE and every row of the table is returned.
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                ' Create the Command object
                Using cmCommand As New SqlCommand(strSQL, cnConnection)

                    ' Add parameters (if any)
                    cmCommand.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter and DataSet objects, then fill from the database
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)

                        ' Create the data set
                        dsiInventoryNewItem = New clsDsiInventoryNewItem()

                        ' Fill the data set
                        daDataAdapter.Fill(dsiInventoryNewItem, "iInventoryNewItem")

                    End Using

                End Using

                ' Close the connection
                cnConnection.Close()

            End Using

            ' Return the value
            Return dsiInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        ' Errors are wrapped the same way as in GetRecord.
        Try

            ' Define local variables
            Dim dsiInventoryNewItem As clsDsiInventoryNewItem
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only the runtime type of Value picks the operator. A number held in a string is
                ' still matched with LIKE, while DBNull and every non-string value use '='.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' As in GetRecord, all conditions must hold, and no parameters means no filtering.
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the connection
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                ' Create the Command object
                Using cmCommand As New SqlCommand(strSQL, cnConnection)

                    ' Add parameters (if any)
                    cmCommand.Parameters.AddRange(aspParams)

                    ' Create the Data Adapter and DataSet objects, then fill from the database
                    Using daDataAdapter As New SqlDataAdapter(cmCommand)

                        ' Create the data set
                        dsiInventoryNewItem = New clsDsiInventoryNewItem()

                        ' Fill the data set
                        daDataAdapter.Fill(dsiInventoryNewItem, "iInventoryNewItem")

                    End Using

                End Using

                ' Close the connection
                cnConnection.Close()

            End Using

            ' Return the value
            Return dsiInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

#End Region

#Region " GetDataRow Functions "

    ' Purpose: Gets a single record on clsDtiInventoryNewItem

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriInventoryNewItem

        ' Stays Nothing when the query returns no rows, so callers must test for Nothing before
        ' use.
        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing

        ' The caller owns scConnection, and this method never disposes it. Fill opens a closed
        ' connection for the call and closes it again, and leaves an already open one open. With
        ' no WHERE and no ORDER BY, the row returned is whichever row the server sends first.
        Try

            ' Create the SQL command string
            Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                                    "FROM [iInventoryNewItem]"

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Using dtiInventoryNewItem As New clsDtiInventoryNewItem

                        ' Fill the DataTable object
                        daData.Fill(dtiInventoryNewItem)

                        ' Set the DataRow reference
                        If dtiInventoryNewItem.Rows.Count > 0 Then driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)

                    End Using

                End Using

            End Using

            ' Return the value
            Return driInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters with '=' as in GetRecord, but keeps only the first matching row. A filter that
    ''' matches many rows still yields one, and which one is not defined without a sort.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem

        ' Only the row is handed back. The table holding it is disposed on leaving its Using
        ' block, and the row keeps its reference to that table.
        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing

        Try

            ' Define local variables
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters this returns the same row as the overload without filters.
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddRange(aspParams)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Using dtiInventoryNewItem As New clsDtiInventoryNewItem

                        ' Fill the DataTable object
                        daData.Fill(dtiInventoryNewItem)

                        ' Set the DataRow reference
                        If dtiInventoryNewItem.Rows.Count > 0 Then driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)

                    End Using

                End Using

            End Using

            ' Return the value
            Return driInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' LIKE version of the overload above: String values are patterns, other values use '='. Only
    ''' the first matching row is returned, and Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem

        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing

        Try

            ' Define local variables
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: "A1%" for @InventoryNewItemItemNo matches item numbers starting with
                ' A1. A decimal for @InventoryNewItemCostPrice is compared with '='.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddRange(aspParams)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Using dtiInventoryNewItem As New clsDtiInventoryNewItem

                        ' Fill the DataTable object
                        daData.Fill(dtiInventoryNewItem)

                        ' Set the DataRow reference
                        If dtiInventoryNewItem.Rows.Count > 0 Then driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)

                    End Using

                End Using

            End Using

            ' Return the value
            Return driInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' AddWithValue infers the SQL type from the Int64, so the ID is sent as bigint. Nothing is
    ''' returned when no row has this ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngInventoryNewItemID As Int64) As clsDriInventoryNewItem

        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing

        Try

            ' Create the SQL command string
            Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                                    "FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Using dtiInventoryNewItem As New clsDtiInventoryNewItem

                        ' Fill the DataTable object
                        daData.Fill(dtiInventoryNewItem)

                        ' Set the DataRow reference
                        If dtiInventoryNewItem.Rows.Count > 0 Then driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)

                    End Using

                End Using

            End Using

            ' Return the value
            Return driInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

#End Region

#Region " GetDataTable Functions "

    ' Purpose: Gets records on clsDtiInventoryNewItem

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiInventoryNewItem

        ' The table is returned from inside the Using blocks. Leaving them disposes only the
        ' command and adapter; the table is not disposed and belongs to the caller. An empty
        ' table, never Nothing, means no rows.
        Try

            ' Create the SQL command string
            Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                                    "FROM [iInventoryNewItem]"

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Dim dtiInventoryNewItem As New clsDtiInventoryNewItem

                    ' Fill the DataTable object
                    daData.Fill(dtiInventoryNewItem)

                    ' Return the value
                    Return dtiInventoryNewItem

                End Using

            End Using

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' The sort expression is pasted into the SQL text, because column names in ORDER BY cannot be
    ''' passed as parameters. The pattern limits it to letters, digits, underscores, brackets,
    ''' whitespace, commas and dots. For example, "[InventoryNewItemDate] DESC,
    ''' InventoryNewItemItemNo" passes, while text with a quote, semicolon or dash is rejected.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiInventoryNewItem

        ' A null or empty strOrderBy passes the check but leaves ORDER BY with nothing after it.
        ' The server rejects that, and the error comes back wrapped.
        Try

            ' Validate the sort expression
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' Create the SQL command string
            Dim strSQL As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                                    "FROM [iInventoryNewItem] ORDER BY " & strOrderBy

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    Dim dtiInventoryNewItem As New clsDtiInventoryNewItem

                    ' Fill the DataTable object
                    daData.Fill(dtiInventoryNewItem)

                    ' Return the value
                    Return dtiInventoryNewItem

                End Using

            End Using

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters with '=' and returns every matching row in server order. No parameters returns the
    ''' whole table, and no match returns an empty table. The caller owns the table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try

            ' Define local variables
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddRange(aspParams)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    dtiInventoryNewItem = New clsDtiInventoryNewItem

                    ' Fill the DataTable object
                    daData.Fill(dtiInventoryNewItem)

                End Using

            End Using

            ' Return the value
            Return dtiInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Same filtering as GetDataTable with parameters, then sorted. The sort check in
    ''' GetDataTableSort applies here too.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try

            ' Define local variables
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE clause is completed before ORDER BY is appended, because SQL requires that
            ' order. The sort check runs after the filter loop, so a bad parameter name is
            ' reported before a bad sort expression.
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Validate the sort expression
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' Add sort clause
            strSQL &= " ORDER BY " & strOrderBy

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddRange(aspParams)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    dtiInventoryNewItem = New clsDtiInventoryNewItem

                    ' Fill the DataTable object
                    daData.Fill(dtiInventoryNewItem)

                End Using

            End Using

            ' Return the value
            Return dtiInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' LIKE version of GetDataTable: String values are patterns, other values use '='. Every
    ''' matching row is returned unsorted, or an empty table when none match.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try

            ' Define local variables
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String

            ' Create base SQL string
            strSQL = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], " & _
                        "[InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], " & _
                        "[InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                    "FROM [iInventoryNewItem]"

            ' Add WHERE clauses if required
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: "%bolt%" for @InventoryNewItemDescription together with a decimal for
                ' @InventoryNewItemSalePrice returns rows whose description contains "bolt" and
                ' whose sale price equals that value.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' Create the Command object
            Using cmSQL As New SqlCommand(strSQL, scConnection)

                ' Add parameters (if any)
                cmSQL.Parameters.AddRange(aspParams)

                ' Create the Data Adapter and DataTable objects, then fill from the database
                Using daData As New SqlDataAdapter(cmSQL)

                    ' Create the DataTable object
                    dtiInventoryNewItem = New clsDtiInventoryNewItem

                    ' Fill the DataTable object
                    daData.Fill(dtiInventoryNewItem)

                End Using

            End Using

            ' Return the value
            Return dtiInventoryNewItem

        Catch thrdEx As Threading.ThreadAbortException

            ' Ignore ASP exception. Occurs when a Response.Redirect is performed.
            Throw

        Catch excError As Exception

            ' Throw to caller
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & excError.Message, excError)

        End Try

    End Function

#End Region

End Class
