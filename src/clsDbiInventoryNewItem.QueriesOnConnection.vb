Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewItem


#Region "Methods - Data Retrieval (data table methods)"


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataTable. Fetches only those records
    ''' selected by the specified parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDtiInventoryNewItem (DataTable) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dtiInventoryNewItem As clsDtiInventoryNewItem = clsDbiInventoryNewItem.GetDataTableLikeSort(strOrderBy, myConnection, myParam1)"</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryNewItem
        Try
            ' GetDataTableLikeSort will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] LIKE @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] LIKE @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' Each parameter name, minus its "@", becomes the bracketed column name, so
            ' "@InventoryNewItemItemNo" filters [InventoryNewItemItemNo]. The same name is also
            ' the placeholder, because the same parameter object is bound below. Trim removes "@"
            ' from both ends and repeats, so "@@InventoryNewItemID" still names
            ' [InventoryNewItemID]. An empty ParamArray adds no condition, and every row is
            ' returned.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the Catch below wraps it again and callers
                    ' find this message in the InnerException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array. If the parameter is a string (like nvarchar), use a LIKE clause instead of a simple
                ' equals. This allows for wildcard searches.
                If TypeOf aspParam.Value Is String Then
                    ' Assume a LIKE clause when filtering strings.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Use a simple = clause when filtering for integers, dates, bits, etc.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            ' LIKE or = is chosen by the runtime type of Value, not by SqlDbType. A String value
            ' gets LIKE, and any other value, including Nothing or DBNull, gets =. No wildcards
            ' are added: "ABC%" matches item numbers starting with ABC, while "ABC" with no
            ' wildcard acts like an equality test. Under SQL Server's default ANSI_NULLS setting a
            ' comparison with NULL is never true, so a DBNull condition selects no rows.
            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Finally, append the ORDER BY clause...
            strSql &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The caller's SqlParameter objects themselves are attached here, not copies. A
                ' SqlParameter can belong to only one SqlParameterCollection, so each call needs
                ' its own parameter objects rather than ones already added to another command.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetDataTableLikeSort = New clsDtiInventoryNewItem
                    ' Fill opens the connection when it is closed and closes it again afterwards;
                    ' an already open connection is left open. When no row matches, the table is
                    ' returned empty and no exception is raised.
                    Call adapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so the handler below does not turn it into an
            ' ApplicationException.
            Throw
        Catch Ex As Exception
            ' Every other failure is wrapped here, with the original kept as InnerException. That
            ' includes the parameter-name and sort-expression errors raised inside this Try.
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataTable. Fetches only the record
    ''' with the specified ID.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="lngInventoryNewItemID">Value of [InventoryNewItemID] of the record to fetch.</param>
    ''' <returns>A clsDtiInventoryNewItem (DataTable) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dtiInventoryNewItem As clsDtiInventoryNewItem = clsDbiInventoryNewItem.GetDataTable(myConnection, lngInventoryNewItemID)"</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try
            ' Next, populate the strSql variable so that only the desired records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' AddWithValue infers SqlDbType.BigInt from the Long argument. The ID travels as a
                ' parameter value and never becomes part of the SQL text.
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DtiInventoryNewItem with that data (I'll return it)
                    GetDataTable = New clsDtiInventoryNewItem
                    ' When no row has this ID the returned table is empty; callers must check the
                    ' row count rather than expect an exception.
                    Call adapter.Fill(GetDataTable)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            ' Rethrown unwrapped for the same reason as in GetDataTableLikeSort.
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataTable. Fetches only the record
    ''' with the specified ID.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="lngInventoryNewItemID">Value of [InventoryNewItemID] of the record to fetch.</param>
    ''' <returns>A clsDtiInventoryNewItem (DataTable) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dtiInventoryNewItem As clsDtiInventoryNewItem = clsDbiInventoryNewItem.GetDataTableSort(strOrderBy, myConnection, lngInventoryNewItemID)"</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try
            ' Next, populate the strSql variable so that only the desired records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " WHERE [InventoryNewItemID] = @InventoryNewItemID ORDER BY " & SafeOrderBy(strOrderBy)

            ' SafeOrderBy already ran while strSql was built, so an invalid sort expression throws
            ' before any command is created or sent. The error reaches the caller wrapped by the
            ' Catch below.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DtiInventoryNewItem with that data (I'll return it)
                    GetDataTableSort = New clsDtiInventoryNewItem
                    ' The ORDER BY makes no difference to how many rows come back; an unknown ID
                    ' still yields an empty table.
                    Call adapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


#End Region


#Region "Methods - Data Retrieval (strongly typed dataset methods)"


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches all records.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSet(myConnection)"</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try

            ' Next, populate the strSql variable so that all records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' With no WHERE clause every row of the table is loaded into memory on each call.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DsiInventoryNewItem with that data (I'll return it)
                    GetDataSet = New clsDsiInventoryNewItem
                    ' The source table name maps the results onto the DataSet table called
                    ' "iInventoryNewItem". If the DataSet had no table of that name, Fill would
                    ' create a new untyped one instead of filling the typed table.
                    Call adapter.Fill(GetDataSet, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches all records.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSetSort(strOrderBy, myConnection)"</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try

            ' Next, populate the strSql variable so that all records are returned in the requested order
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " ORDER BY " & SafeOrderBy(strOrderBy)

            ' The sort expression is checked while strSql is built, before this command exists, so
            ' a refused expression never reaches the server.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DsiInventoryNewItem with that data (I'll return it)
                    GetDataSetSort = New clsDsiInventoryNewItem
                    ' Rows land in the "iInventoryNewItem" table in the order set by the ORDER BY
                    ' clause.
                    Call adapter.Fill(GetDataSetSort, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only those records
    ''' selected by the specified parameters.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSet(myConnection, myParam1)"</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewItem
        Try
            ' GetDataSet will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] = @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] = @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' Unlike the Like variants, every parameter here is compared with =, whatever its
            ' type. A string value containing % or _ is therefore matched literally.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array. By the way, the format used here is amazingly clean and simple.
                a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next aspParam

            ' Zero conditions leave the statement without a WHERE clause, so all rows are
            ' returned.
            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The same one-collection rule applies as in GetDataTableLikeSort: pass new
                ' parameter objects on each call.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetDataSet = New clsDsiInventoryNewItem
                    ' An empty result leaves the "iInventoryNewItem" table with no rows; it does
                    ' not raise an error.
                    Call adapter.Fill(GetDataSet, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only those records
    ''' selected by the specified parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSetSort(strOrderBy, myConnection, myParam1)"</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewItem
        Try
            ' GetDataSetSort will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] = @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] = @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' Every parameter is compared with =, so string values are matched exactly and
            ' wildcards are not interpreted.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array. By the way, the format used here is amazingly clean and simple.
                a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next aspParam

            ' The ORDER BY below follows whether or not a WHERE clause was added.
            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Finally, append the ORDER BY clause...
            strSql &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The caller's parameter objects are attached here and cannot be added to another
                ' command afterwards.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetDataSetSort = New clsDsiInventoryNewItem
                    Call adapter.Fill(GetDataSetSort, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only those records
    ''' selected by the specified parameters; string parameters are matched with LIKE.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSetLike(myConnection, myParam1)"</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewItem
        Try
            ' GetDataSetLike will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] LIKE @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] LIKE @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' String values get LIKE and all others get =, so wildcards in a string value are
            ' interpreted while a numeric or date value is matched exactly.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array. If the parameter is a string (like nvarchar), use a LIKE clause instead of a simple
                ' equals. This allows for wildcard searches.
                If TypeOf aspParam.Value Is String Then
                    ' Assume a LIKE clause when filtering strings.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Use a simple = clause when filtering for integers, dates, bits, etc.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The caller's parameter objects are attached here; new ones are needed for each
                ' call.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetDataSetLike = New clsDsiInventoryNewItem
                    Call adapter.Fill(GetDataSetLike, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only those records
    ''' selected by the specified parameters; string parameters are matched with LIKE.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSetLikeSort(strOrderBy, myConnection, myParam1)"</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewItem
        Try
            ' GetDataSetLikeSort will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] LIKE @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] LIKE @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' String values get LIKE and all others get =. The ORDER BY is added after the filter,
            ' as SQL requires.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array. If the parameter is a string (like nvarchar), use a LIKE clause instead of a simple
                ' equals. This allows for wildcard searches.
                If TypeOf aspParam.Value Is String Then
                    ' Assume a LIKE clause when filtering strings.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Use a simple = clause when filtering for integers, dates, bits, etc.
                    a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam

            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Finally, append the ORDER BY clause...
            strSql &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The caller's parameter objects are attached here and cannot be reused in another
                ' call.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetDataSetLikeSort = New clsDsiInventoryNewItem
                    Call adapter.Fill(GetDataSetLikeSort, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only the record
    ''' with the specified ID.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="lngInventoryNewItemID">Value of [InventoryNewItemID] of the record to fetch.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSet(myConnection, lngInventoryNewItemID)"</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try
            ' Next, populate the strSql variable so that only the desired records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' AddWithValue infers BigInt from the Long argument; the ID never becomes part of
                ' the SQL text.
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DsiInventoryNewItem with that data (I'll return it)
                    GetDataSet = New clsDsiInventoryNewItem
                    ' When no row has this ID, the typed table stays empty and no exception is
                    ' raised.
                    Call adapter.Fill(GetDataSet, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet. Fetches only the record
    ''' with the specified ID.
    ''' </summary>
    ''' <param name="strOrderBy">Column or collection of columns to be used to sort the records.</param>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="lngInventoryNewItemID">Value of [InventoryNewItemID] of the record to fetch.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetDataSetSort(strOrderBy, myConnection, lngInventoryNewItemID)"</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try
            ' Next, populate the strSql variable so that only the desired records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " WHERE [InventoryNewItemID] = @InventoryNewItemID ORDER BY " & SafeOrderBy(strOrderBy)

            ' The sort expression was checked while strSql was built; a refused one has already
            ' thrown by this point.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DsiInventoryNewItem with that data (I'll return it)
                    GetDataSetSort = New clsDsiInventoryNewItem
                    Call adapter.Fill(GetDataSetSort, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function


    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet object for a single record.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="lngInventoryNewItemID">Value of [InventoryNewItemID] of the record to fetch.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    ''' <remarks>Here is an example of how to call this method:
    ''' "Dim dsiInventoryNewItem As clsDsiInventoryNewItem = clsDbiInventoryNewItem.GetRecord(myConnection, lngInventoryNewItemID)"</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem
        ' Create the SqlCommand that will do all the work
        Try
            ' Next, populate the strSql variable so that only the desired records are returned
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]" & " WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' This runs the same query as GetDataSet with an ID; only the method name in the error
            ' message differs.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' And fill a new DsiInventoryNewItem with that data (I'll return it)
                    GetRecord = New clsDsiInventoryNewItem
                    ' An ID with no matching row leaves the table empty; callers must check the
                    ' row count.
                    Call adapter.Fill(GetRecord, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches data from the "iInventoryNewItem" table and fills a DataSet object with the records
    ''' selected by the specified parameters.
    ''' </summary>
    ''' <param name="scConnection">A valid SQL connection to use for fetching data.</param>
    ''' <param name="aspParams">Parameters to be used to select/filter data to be fetched.</param>
    ''' <returns>A clsDsiInventoryNewItem (DataSet) object filled with 
    ''' data from the "iInventoryNewItem" table.</returns>
    ''' <exception cref="ApplicationException">Thrown if any errors occur in retrieving the requested data, or if any
    ''' of the necessary database objects don't exist.</exception>
    Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewItem
        Try
            ' GetRecord will accept any number of params with arbitrary names, parse them into a WHERE
            ' clause and add it to a SELECT statement that selects from the database fields. I need to
            ' make sure that each param has a name matching the database field name to be filtered on, and
            ' prefixed with the "@" char. For example: "@InventoryNewItemID"

            ' Here's how it works. Say it is called with three parameters: @InventoryNewItemID,
            ' @InventoryNewItemItemNo and @InventoryNewItemDescription. First, the list of database columns
            ' is selected from the table. I then loop through the parameters and build up a WHERE clause as follows:
            ' WHERE [InventoryNewItemID] = @InventoryNewItemID AND [InventoryNewItemItemNo] = @InventoryNewItemItemNo AND
            '      [InventoryNewItemDescription] = @InventoryNewItemDescription
            Dim a_strWhere As New List(Of String)
            ' ... then assemble the sql statement...
            Dim strSql As String = "SELECT " & "[InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice]" & " FROM [iInventoryNewItem]"

            ' Append a where clause if we have filter params
            Dim aspParam As SqlParameter
            ' Every parameter here is compared with =, so string values are matched exactly, with
            ' no wildcard matching.
            For Each aspParam In aspParams
                ' test for correct parameter name format...
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Append the column name inside square brackets along with the parameter name to the a_strWhere
                ' array, using a simple equals for every parameter.
                a_strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next aspParam

            If a_strWhere.Count > 0 Then
                ' Join the array into a single string separated by the word "AND". Prepend the word "WHERE" to create the
                ' whole (optional) WHERE clause that selects only the matching records to be fetched.
                strSql &= " WHERE " & Join(a_strWhere.ToArray(), " AND ")
            End If

            ' Here, I create 3 data objects and fill the one I really want to pass back with the records obtained
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection)
                ' The caller's parameter objects are attached here and need to be new on each
                ' call.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    GetRecord = New clsDsiInventoryNewItem
                    Call adapter.Fill(GetRecord, "iInventoryNewItem")
                End Using
            End Using
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Failures, including the parameter-name check above, are wrapped here with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & Ex.Message, Ex)
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Rejects sort expressions that could end the statement or add SQL of their own: only columns of the
    ''' table, each optionally followed by ASC or DESC and separated by commas, are accepted.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is returned as received, without the column check.
        If strOrderBy Is Nothing Then
            Return strOrderBy
        End If
        ' Sort text cannot be sent as a SqlParameter, because parameters bind values, not column
        ' names. It is therefore placed straight into the statement text and must pass this check
        ' first. This list has to match the columns in the SELECT lists of this class; a column
        ' added to those queries cannot be sorted on until it is added here too.
        Dim a_strColumns As String() = {"InventoryNewItemID", "InventoryNewItemDate", "InventoryNewItemUserName", "InventoryNewItemItemNo", "InventoryNewItemAltItemNo", "InventoryNewItemDescription", "InventoryNewItemCostPrice", "InventoryNewItemSalePrice"}
        ' Every comma-separated term is checked on its own. An empty term, as in
        ' "InventoryNewItemID," or ",InventoryNewItemID", fails the length test below and rejects
        ' the whole expression.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Only space, tab, CR and LF separate words. Any other character stays part of the
            ' term, so "InventoryNewItemID;" cannot match a column and is refused.
            Dim a_strParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus one direction word, so three words
            ' such as "InventoryNewItemID DESC X" are refused. An empty string splits into one
            ' empty term and is refused here as well.
            If a_strParts.Length < 1 OrElse a_strParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression.")
            End If
            ' The direction word is compared ordinally ignoring case, so "asc", "Asc" and "DESC"
            ' all pass and anything else in second place fails.
            If a_strParts.Length = 2 AndAlso Not (String.Equals(a_strParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(a_strParts(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid sort expression.")
            End If
            Dim strColumn As String = a_strParts(0)
            ' One table prefix, bracketed or not, may come before the column. It is matched
            ' ignoring case and removed only for the name check.
            If strColumn.StartsWith("[iInventoryNewItem].", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("[iInventoryNewItem].".Length)
            ElseIf strColumn.StartsWith("iInventoryNewItem.", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("iInventoryNewItem.".Length)
            End If
            ' A single pair of enclosing brackets is removed only when at least one character sits
            ' between them, so "[InventoryNewItemID]" checks as InventoryNewItemID. A term such as
            ' "[InventoryNewItemID]DESC" does not end with "]" and is refused below.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strName As String = strColumn
            ' The check runs on the name left after the table prefix and brackets are removed. The
            ' string finally returned is still the caller's own text, so
            ' "iInventoryNewItem.[InventoryNewItemDate] desc" is accepted and goes into the SQL
            ' exactly as written.
            If Not Array.Exists(a_strColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase)) Then
                ' Names match ignoring case, so "inventorynewitemid" passes and is sent in the
                ' caller's casing.
                Throw New ApplicationException("Invalid sort expression.")
            End If
        Next
        ' The accepted text is returned unchanged rather than rebuilt, keeping the caller's
        ' spacing, case, brackets and prefixes.
        Return strOrderBy
    End Function


End Class
