' Reads rows of the iSaleOrderItem table from SQL Server into typed datasets or single typed rows,
' and every query selects the same six columns. Each method first builds its SQL text. It may add
' a WHERE clause taken from the names of the SqlParameter objects the caller passes, and an ORDER
' BY clause that goes through CheckOrderBy. It then runs the query through a SqlDataAdapter. The
' dataset methods open and close their own connection from ApplicationVariables.gConnectionString,
' while the GetDataRow methods use a connection the caller owns. Every failure except a thread
' abort leaves as an ApplicationException that carries the original exception as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiSaleOrderItem


    ''' <summary>
    ''' Returns every row of the table, sorted by strOrderBy. SQL Server parameters cannot stand in
    ''' for column names, so the sort text is concatenated into the SQL. Whatever CheckOrderBy
    ''' returns becomes the ORDER BY clause word for word.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiSaleOrderItem

        Try
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem] ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSetSort = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSetSort, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            ' This handler must stay ahead of the general Exception handler below, because a
            ' thread abort would otherwise be caught there and wrapped in ApplicationException
            ' like any ordinary error.
            Throw 'just propigate the thread abort

        Catch excError As Exception
            ' The original exception is kept as InnerException, so callers can still reach the
            ' underlying SqlException and its details behind the prefixed message.
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Returns the rows that match every supplied parameter, combined with AND. Each parameter does
    ''' two jobs: its name without the @ is the column to compare, and the same name is the
    ''' placeholder bound to its value. Called with no parameters, the loop adds nothing, no WHERE
    ''' is appended, and the whole table comes back.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs

            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            ' The dataset's iSaleOrderItem table is filled by matching result column names to its
            ' own columns, so this column list must stay in step with that table's columns.
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            ' The name check runs before any connection is opened, so a bad name fails before any
            ' database work. Because the check sits inside the Try, its ApplicationException is
            ' caught below and wrapped again, so the caller finds the name message as
            ' InnerException.
            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: a parameter named @SaleOrderID produces [SaleOrderID] = @SaleOrderID.
                ' Trim removes @ from both ends of the name. The bracketed name is plain text, so
                ' it must match a real column, or the server rejects the query when it runs.
                lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            ' Example: parameters @SaleOrderID and @ItemID give WHERE [SaleOrderID] = @SaleOrderID
            ' AND [ItemID] = @ItemID, in the order they were passed. The values reach the server
            ' later through AddRange on the same array, so every placeholder here has a matching
            ' parameter.
            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add the parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSet = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSet, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Filters the same way as the parameter-array GetDataSet, then sorts. A call such as
    ''' GetDataSetSort(order, 5L) binds to the Long overload further down instead, because a Long is
    ''' not a SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs

            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            ' With no parameters, nothing is added here, and the ORDER BY below follows FROM
            ' [iSaleOrderItem] directly.
            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' ORDER BY must come after WHERE in SQL, which is why it is appended only once the
            ' conditions are joined.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add the parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSetSort = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSetSort, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataSet with parameters, but a parameter whose Value is a String is compared
    ''' with LIKE instead of =. This allows pattern searches on text columns while other values
    ''' still match exactly.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs
            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice follows the runtime type of Value, not the parameter's SqlDbType. A
                ' parameter typed as text but holding DBNull.Value or Nothing fails this test and
                ' gets =. A String value always gets LIKE, even when an exact search is meant.
                If TypeOf spParam.Value Is String Then
                    ' No wildcards are added here, so the caller puts % or _ into the value
                    ' itself. Example: a value of "A%" matches any text beginning with A, while
                    ' "A" with no wildcard matches only A itself.
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep exact equality. Because the
                    ' operator is chosen per parameter, one call can mix text patterns with exact
                    ' matches on other columns.
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            ' Example: a String parameter @ColA and an Integer parameter @ColB give WHERE [ColA]
            ' LIKE @ColA AND [ColB] = @ColB.
            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add the parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSetLike = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSetLike, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Combines GetDataSetLike's per-parameter choice of LIKE or = with a sort order. With no
    ''' parameters, it returns the whole table sorted.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs

            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' The order clause is appended last, after any LIKE or = conditions, for the same
            ' reason as in GetDataSetSort.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add the parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSetLikeSort = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSetLikeSort, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Fetches the rows whose SaleOrderItemID equals the given value; the dataset table is empty
    ''' when nothing matches. AddWithValue infers the parameter type from the Long, so the value is
    ''' sent as bigint.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        Try
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]" & _
" WHERE [SaleOrderItemID] = @SaleOrderItemID"

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add parameters
                    scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSet = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSet, "iSaleOrderItem")
                    End Using

                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Uses the same ID filter as GetDataSet(Long), with a sort added. The ID placeholder is fixed
    ''' in the text, so only the order clause differs between calls.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        Try
            ' The sort text is placed after the WHERE clause, because SQL requires ORDER BY to be
            ' last in this statement.
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]" & _
" WHERE [SaleOrderItemID] = @SaleOrderItemID" & _
" ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add parameters
                    scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetDataSetSort = New clsDsiSaleOrderItem
                        ' Fill dataset
                        sdaAdapter.Fill(GetDataSetSort, "iSaleOrderItem")
                    End Using

                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Runs the same ID query as GetDataSet(Long) and returns a dataset rather than a row. A caller
    ''' wanting the record reads the first row of its iSaleOrderItem table and must handle that
    ''' table being empty.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        Try
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]" & _
" WHERE [SaleOrderItemID] = @SaleOrderItemID"

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add parameters
                    scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetRecord = New clsDsiSaleOrderItem
                        ' Fill Dataset
                        sdaAdapter.Fill(GetRecord, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()
            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetRecord: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Filters by equality like GetDataSet with parameters and returns the whole dataset. Nothing
    ''' limits the result to one row, so several matches all come back.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs
            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: a single @SaleOrderItemID parameter yields [SaleOrderItemID] =
                ' @SaleOrderItemID, the same condition as the Long overload above, but with the
                ' value and type coming from the caller's SqlParameter.
                lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetRecord = New clsDsiSaleOrderItem
                        ' Fill Dataset
                        sdaAdapter.Fill(GetRecord, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()

            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetRecord: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' String values use LIKE and other values use =, as in GetDataSetLike. A pattern such as "A%"
    ''' can match many rows, and all of them are returned in the dataset.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrderItem

        Try
            ' Code to check inputs
            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' As in GetDataSetLike, the operator depends only on whether Value is a String at
                ' the moment this loop runs.
                If TypeOf spParam.Value Is String Then
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' Create connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open connection
                scConnection.Open()

                ' Create command
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create data adapter
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Create dataset
                        GetRecordLike = New clsDsiSaleOrderItem
                        ' Fill Dataset
                        sdaAdapter.Fill(GetRecordLike, "iSaleOrderItem")
                    End Using
                End Using

                ' close the connection
                scConnection.Close()

            End Using 'connection will automatically be closed

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            Throw New ApplicationException("clsDbiSaleOrderItem.GetRecord: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    'if the connection is passed in, do not close it when finshed
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriSaleOrderItem
        ' Starting at Nothing means a query that returns no rows leaves Nothing as the result, so
        ' callers must test for Nothing before using the row.
        GetDataRow = Nothing

        ' The connection is neither opened nor disposed here. SqlDataAdapter.Fill opens a closed
        ' connection for the fill and closes it again, and it leaves an already open connection
        ' open, so the caller's connection state is kept.
        Try
            ' With no WHERE and no ORDER BY, the whole table is read into dtaData. Only its first
            ' row, in whatever order the server sends rows, is returned.
            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            ' Create command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Create data table
                    Using dtaData As New clsDbiSaleOrderItem.clsDtiSaleOrderItem()
                        ' Fill dataset
                        sdaAdapter.Fill(dtaData)
                        ' if a row is return pass to get record
                        If dtaData.Rows.Count > 0 Then
                            ' DirectCast works only if the typed table creates clsDriSaleOrderItem
                            ' rows; any other row type raises InvalidCastException, which the
                            ' handler below wraps. The returned row belongs to dtaData, the table
                            ' created inside this method.
                            GetDataRow = DirectCast(dtaData.Rows(0), clsDriSaleOrderItem)
                        End If
                    End Using
                End Using
            End Using

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            ' Any error from the caller's connection, such as a broken or unusable connection,
            ' also reaches the caller through this wrapper.
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

    ''' <summary>
    ''' Works like the connection-only overload but filters by equality on each parameter. It
    ''' returns the first matching row, or Nothing when none match. It uses the caller's connection
    ''' in the same way, so several reads can share one connection.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriSaleOrderItem
        ' Setting the result to Nothing first means an empty result returns Nothing rather than a
        ' row.
        GetDataRow = Nothing

        Try
            Dim lststrWhereConditions As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]" & _
" FROM [iSaleOrderItem]"

            For Each spParam In aspParams
                ' test for user mispelling of first character of parameter
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: @SaleOrderID with value 7 gives [SaleOrderID] = @SaleOrderID, and the
                ' value 7 is bound through AddRange below.
                lststrWhereConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            ' With no parameters, this overload reads the whole table, just like the one above.
            If lststrWhereConditions.Count > 0 Then strSQL &= " WHERE " & Join(lststrWhereConditions.ToArray, " AND ")

            ' Create command
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' add parameters
                scCommand.Parameters.AddRange(aspParams)
                ' Create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Create data table
                    Using dtaData As New clsDbiSaleOrderItem.clsDtiSaleOrderItem()
                        ' Fill dataset
                        sdaAdapter.Fill(dtaData)
                        ' if a row is return pass to get record
                        If dtaData.Rows.Count > 0 Then
                            ' When several rows match, only the first is returned and the rest are
                            ' discarded. Which row comes first is not fixed, because no ORDER BY
                            ' is added.
                            GetDataRow = DirectCast(dtaData.Rows(0), clsDriSaleOrderItem)
                        End If
                    End Using
                End Using
            End Using

        Catch saExc As Threading.ThreadAbortException
            Throw 'just propigate the thread abort

        Catch excError As Exception
            ' Parameter-name errors raised in the loop above also end up here and are wrapped with
            ' this prefix, so their message appears as InnerException.
            Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: " & _
                "Error retrieving data from table ""iSaleOrderItem"": " & excError.Message, excError)

        End Try
    End Function

End Class
