' Reads rows of the iPurchaseOrderItem table through ADO.NET SqlClient, always selecting the same
' nine columns and returning a typed data set, a typed data table or a single typed row. The
' methods that take only a connection run outside any transaction. The GetDataRow and GetDataTable
' families also take a SqlTransaction, so their reads can join work already begun on that
' connection. The parameter-array overloads turn each SqlParameter's name into a column filter and
' AND the filters together, and the Like variants switch string values to LIKE. The Sort variants
' append a caller's ORDER BY text only after the private IsValidOrderByClause check has accepted
' it. Every query method lets ThreadAbortException pass untouched and wraps any other failure,
' including its own validation errors, in an ApplicationException prefixed with the class name and
' a method name, keeping the original as InnerException.
Option Explicit On
Option Infer Off
Option Strict On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

#Region "Retrieving Methods"

#Region "GetDataSet"

    ''' <summary>
    ''' Fills a new typed data set with the rows whose PurchaseOrderItemID equals
    ''' lngPurchaseOrderItemID, loading them into a table named iPurchaseOrderItem inside that set.
    ''' No transaction is attached, so the connection must not have a pending local transaction of
    ''' its own. If the connection is closed, SqlDataAdapter.Fill opens it for the read and closes
    ''' it again afterwards.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
                                      ByVal lngPurchaseOrderItemID As Long) _
                                      As clsDsiPurchaseOrderItem

        ' An id with no matching row is not an error: the returned set simply holds an empty
        ' iPurchaseOrderItem table rather than being Nothing.
        Try
            'Define the sql command.
            Const strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem] " & _
            "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"
            ' The id travels as a parameter and is never spliced into the text, and AddWithValue
            ' infers bigint from the Long value.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                cmdToExecute.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                'Execute query.
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data set.
                    GetDataSet = New clsDsiPurchaseOrderItem
                    ' Fill is given the table name iPurchaseOrderItem so callers can look the
                    ' table up by that name. If the typed set already defines a table of that
                    ' name, the rows go into it; otherwise a new table is added.
                    daToExecute.Fill(GetDataSet, "iPurchaseOrderItem")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Throw on its own rethrows ThreadAbortException with its stack trace intact, so it is
            ' not buried inside an ApplicationException. The runtime would raise it again at the
            ' end of the Catch anyway.
            Throw
        Catch ex As Exception
            ' Any other failure, from a bad connection to a SQL error, is wrapped with the table
            ' named in the message and the original kept as InnerException, so callers handle a
            ' single exception type.
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataSet: " & _
                            "Error retrieving data from table " & _
                            """iPurchaseOrderItem"": " & _
                            ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Runs the same primary-key query as GetDataSet, with strOrderBy appended after ORDER BY.
    ''' Because that text becomes part of the SQL, it is first checked by IsValidOrderByClause. For
    ''' example, "PurchaseOrderCost DESC, ItemID" is accepted and ends the query with ORDER BY
    ''' PurchaseOrderCost DESC, ItemID. Note that the sort text is the first argument, before the
    ''' connection.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal lngPurchaseOrderItemID As Long) _
                                      As clsDsiPurchaseOrderItem

        ' The invalid-sort exception is thrown inside this Try, so the general Catch below wraps
        ' it. Callers see a message with the table prefix that ends with Invalid sort order and
        ' the rejected text, and the InnerException holds the original.
        Try
            'Only known columns with an optional direction may be used for sorting.
            If Not IsValidOrderByClause(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            'Define the sql command.
            Const sqlText As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem] " & _
                    "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID " & _
                    "ORDER BY "

            ' The checked clause is joined directly after the constant's trailing "ORDER BY "
            ' text. Column names cannot be sent as SQL parameters, which is why the text is
            ' checked against the column list instead of being passed as one.
            Using cmdToExecute As New SqlCommand(sqlText & strOrderBy, scConnection)
                'Add parameters.
                cmdToExecute.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                'Execute query.
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data set.
                    GetDataSetSort = New clsDsiPurchaseOrderItem
                    daToExecute.Fill(GetDataSetSort, "iPurchaseOrderItem")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataSet: " & _
                            "Error retrieving data from table " & _
                            """iPurchaseOrderItem"": " & _
                            ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetRecord"
    'Overload 1 - By Primary Key.
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngPurchaseOrderItemID As Long) _
                                     As clsDsiPurchaseOrderItem

        ' Runs the same query and returns the same shape as GetDataSet, including an empty table
        ' rather than Nothing when the id matches no row.
        Try
            'Define the sql command.
            Const strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem] " & _
            "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                cmdToExecute.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                'Execute query.
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data set.
                    GetRecord = New clsDsiPurchaseOrderItem
                    daToExecute.Fill(GetRecord, "iPurchaseOrderItem")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetRecord: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 2 - By Params.
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal ParamArray aspParams() _
                                     As SqlParameter) _
                                     As clsDsiPurchaseOrderItem

        ' Each parameter becomes a filter on the column that shares its name, so parameters must
        ' be named after the table's columns. With an empty array no WHERE clause is added and
        ' every row of the table is returned.
        Try
            'Define the sql command.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem]"

            'Buld the WHERE list based on the params array.
            For Each spParam As SqlParameter In aspParams
                ' Only the leading @ is checked. A name without it is rejected before any SQL is
                ' built, and because the throw sits inside the Try, the caller receives it wrapped
                ' in the GetRecord error message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                            ("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ from both ends of the name to form the bracketed column, while
                ' the untrimmed name stays as the placeholder. For example, @ItemID with value 7
                ' yields [ItemID] = @ItemID. A name that matches no column passes this step and
                ' only fails when SQL Server runs the query.
                lstWhere.Add("[" & _
                             spParam.ParameterName.Trim(New Char() {"@"c}) & _
                             "] = " & _
                             spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                ' The conditions are combined with AND only, so each added parameter narrows the
                ' result. Passing @PurchaseOrderID = 5 and @ItemID = 7 gives WHERE
                ' [PurchaseOrderID] = @PurchaseOrderID AND [ItemID] = @ItemID.
                strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            End If

            ' The caller's own SqlParameter objects are added to this command's collection. A
            ' SqlParameter can belong to only one collection at a time, so passing the same
            ' instances to a later call can raise an error.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                'Execute query.
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data set.
                    GetRecord = New clsDsiPurchaseOrderItem
                    daToExecute.Fill(GetRecord, "iPurchaseOrderItem")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetRecord: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 3 - By Params using Like Operator.
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams() _
                                         As SqlParameter) _
                                         As clsDsiPurchaseOrderItem

        ' Works like GetRecord's parameter overload, except that the comparison operator is chosen
        ' separately for each parameter from the runtime type of its Value.
        Try
            'Define the sql command.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem]"

            'Buld the WHERE list based on the params array.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                            ("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                'If the param is a string type then use LIKE operator.
                If TypeOf spParam.Value Is String Then
                    ' String values are compared with LIKE, so the caller puts any wildcards in
                    ' the value itself. For example, @PurchaseOrderItemComment = "late%" finds
                    ' comments beginning with late, while a value with no % or _ behaves close to
                    ' equality.
                    lstWhere.Add("[" & _
                                 spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                 "] LIKE " & _
                                 spParam.ParameterName)
                Else
                    ' Every non-string value falls through to equality, including DBNull and a
                    ' Nothing value, because TypeOf ... Is String is False for both. Under the
                    ' default ANSI_NULLS setting, a DBNull compared with = matches no rows.
                    lstWhere.Add("[" & _
                                 spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                 "] = " & _
                                 spParam.ParameterName)
                End If
            Next

            ' With no parameters the query returns the whole table, just as GetRecord does.
            If lstWhere.Count > 0 Then
                strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As New SqlCommand(strSQL, scConnection)
                'Add parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                'Execute query.
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data set.
                    GetRecordLike = New clsDsiPurchaseOrderItem
                    daToExecute.Fill(GetRecordLike, "iPurchaseOrderItem")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetRecord: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function
#End Region

#Region "GetDataRow"
    'Overload 1 - No Params.
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) _
                                      As clsDriPurchaseOrderItem

        ' Reads the entire table and returns only its first row. When the table is empty, the
        ' function result is never assigned, so the method returns Nothing. The query has no ORDER
        ' BY, so which row comes first is not fixed.
        Try
            'Define the sql command.
            Const strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                    "FROM [iPurchaseOrderItem]"

            ' Passing stTransaction runs the read inside that transaction on scConnection, and the
            ' transaction must belong to this connection. If the transaction is Nothing, the read
            ' runs outside any transaction.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    ' The typed table is only a holder for the fill. It is disposed when this
                    ' block ends, and only its first row is handed back.
                    Using dtResults As New clsDtiPurchaseOrderItem
                        'Fill the data table.
                        daToExecute.Fill(dtResults)
                        ' Rows(0) is read only after the count check, so an empty result returns
                        ' Nothing instead of raising an index error. The DirectCast succeeds only
                        ' if this table creates clsDriPurchaseOrderItem rows.
                        If dtResults.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtResults.Rows(0), clsDriPurchaseOrderItem)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataRow: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 2 - By Params.
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() _
                                      As SqlParameter) _
                                      As clsDriPurchaseOrderItem

        ' Applies the same parameter-to-column filter as GetRecord's parameter overload, inside
        ' stTransaction, but keeps only the first matching row. Callers must check for Nothing
        ' when no row matches.
        Try
            'Define the sql command.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                    "FROM [iPurchaseOrderItem]"

            'Buld the WHERE list based on the params array.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                            ("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' A parameter named @PurchaseOrderItemID with value 12 produces
                ' [PurchaseOrderItemID] = @PurchaseOrderItemID, which targets a single row by its
                ' key.
                lstWhere.Add("[" & _
                                        spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                        "] = " & _
                                        spParam.ParameterName)
            Next
            ' An empty array leaves the query unfiltered, so the first row of the whole table is
            ' returned.
            If lstWhere.Count > 0 Then
                strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Using dtResults As New clsDtiPurchaseOrderItem
                        'Fill the data table.
                        daToExecute.Fill(dtResults)
                        ' When several rows match, all but the first are discarded. Filter on
                        ' PurchaseOrderItemID to target a single row by its key.
                        If dtResults.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtResults.Rows(0), _
                                                    clsDriPurchaseOrderItem)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataRow: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 3 - By Params using Like operator.
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() _
                                          As SqlParameter) _
                                          As clsDriPurchaseOrderItem

        ' Combines GetRecordLike's LIKE-or-equality rule with GetDataRow's first-row return,
        ' inside stTransaction. A pattern such as "%damaged%" can match many comments, yet only
        ' the first row the server returns is kept.
        Try
            'Define the sql command.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                    "FROM [iPurchaseOrderItem]"

            'Buld the WHERE list based on the params array.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                            ("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                'If the param is a string type then use LIKE operator.
                If TypeOf spParam.Value Is String Then
                    ' A string value containing no wildcard still goes through LIKE here, not
                    ' through =.
                    lstWhere.Add("[" & _
                                 spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                 "] LIKE " & _
                                 spParam.ParameterName)
                Else
                    ' Numeric, date and DBNull values are matched with plain equality.
                    lstWhere.Add("[" & _
                                 spParam.ParameterName.Trim(New Char() {"@"c}) & _
                                 "] = " & _
                                 spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Using dtResults As New clsDtiPurchaseOrderItem
                        'Fill the data table.
                        daToExecute.Fill(dtResults)
                        ' Nothing is returned when no row matches the filters or the pattern.
                        If dtResults.Rows.Count > 0 Then
                            GetDataRowLike = DirectCast(dtResults.Rows(0), _
                                                        clsDriPurchaseOrderItem)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataRow: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 4 - By Primary Key.
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal lngPurchaseOrderItemID As Long) _
                                      As clsDriPurchaseOrderItem

        ' Fetches the row with the given PurchaseOrderItemID inside stTransaction and returns
        ' Nothing when the id does not exist. The data-set methods return an empty table in that
        ' case instead.
        Try
            'Define the sql command.
            Const strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                    "FROM [iPurchaseOrderItem] " & _
                    "WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"
            ' Because the transaction is supplied, the read sees changes that this transaction has
            ' already made but not yet committed.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters.
                cmdToExecute.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Using dtResults As New clsDtiPurchaseOrderItem
                        'Fill the data table.
                        daToExecute.Fill(dtResults)
                        If dtResults.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtResults.Rows(0), _
                                                    clsDriPurchaseOrderItem)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataRow: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetDataTable"
    'Overload 1 - No Params.
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) _
                                        As clsDtiPurchaseOrderItem

        ' Returns all rows of the table in a new typed table, read inside stTransaction. The
        ' result is created before Fill runs, so an empty table, not Nothing, comes back when
        ' there are no rows.
        Try
            'Define the sql command.
            Const strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem]"

            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data table.
                    GetDataTable = New clsDtiPurchaseOrderItem
                    daToExecute.Fill(GetDataTable)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataTable: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row ordered by strOrderBy, read inside stTransaction, with no WHERE clause.
    ''' The text is appended only after IsValidOrderByClause accepts it. For example, "ItemID DESC,
    ''' PurchaseOrderItemID" sorts by item in descending order and breaks ties by row id.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) _
                                        As clsDtiPurchaseOrderItem

        ' A rejected clause is thrown inside this Try, so it comes back wrapped by the Catch
        ' below, like any query error.
        Try
            'Only known columns with an optional direction may be used for sorting.
            If Not IsValidOrderByClause(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            'Define the sql command.
            Const sqlText As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
            "FROM [iPurchaseOrderItem] ORDER BY "

            ' The caller's clause follows the constant's "ORDER BY " text unchanged, so the casing
            ' and brackets the caller wrote are kept.
            Using cmdToExecute As New SqlCommand(sqlText & strOrderBy, scConnection, stTransaction)
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data table.
                    GetDataTableSort = New clsDtiPurchaseOrderItem
                    daToExecute.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                    ("clsDbiPurchaseOrderItem.GetDataTable: " & _
                            "Error retrieving data from table """ & _
                            "iPurchaseOrderItem" & """: " & _
                            ex.Message, ex)
        End Try

    End Function

    'Overload 2 - By Params.
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() _
                                        As SqlParameter) _
                                        As clsDtiPurchaseOrderItem

        ' Returns every row that matches all the parameters, with each parameter name used as a
        ' column name. An empty array returns the full table like overload 1, and no match returns
        ' an empty table rather than Nothing.
        Try
            'Define the sql command.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                    "[PurchaseOrderItemID], " & _
                    "[PurchaseOrderID], " & _
                    "[PurchaseOrderItemQty], " & _
                    "[ItemID], " & _
                    "[PurchaseOrderItemReceivedQty], " & _
                    "[PurchaseOrderItemModified], " & _
                    "[PurchaseOrderCost], " & _
                    "[InventoryID], " & _
                    "[PurchaseOrderItemComment] " & _
                    "FROM [iPurchaseOrderItem]"

            'Buld the WHERE list based on the params array.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException _
                            ("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' For @PurchaseOrderID with value 5, this adds [PurchaseOrderID] =
                ' @PurchaseOrderID, and each further parameter adds another AND term.
                lstWhere.Add("[" & _
                             spParam.ParameterName.Trim(New Char() {"@"c}) & _
                             "] = " & _
                             spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            End If

            ' As in the other parameter overloads, the caller's SqlParameter objects are attached
            ' directly to this command.
            Using cmdToExecute As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    'Fill the data table.
                    GetDataTable = New clsDtiPurchaseOrderItem
                    daToExecute.Fill(GetDataTable)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException _
                            ("clsDbiPurchaseOrderItem.GetDataTable: " & _
                                    "Error retrieving data from table """ & _
                                    "iPurchaseOrderItem" & """: " & _
                                    ex.Message, ex)
        End Try

    End Function

#End Region

#Region "Helpers"

    'Checks that a sort clause names only columns of the table, each with an optional ASC or DESC.
    Private Shared Function IsValidOrderByClause(ByVal strOrderBy As String) As Boolean
        ' Nothing and the empty string are rejected outright, so the Sort methods always need an
        ' explicit clause.
        If String.IsNullOrEmpty(strOrderBy) Then Return False
        ' This list matches the nine columns in every SELECT here. A column added to the queries
        ' must also be added here before it can be used for sorting.
        Dim astrColumns() As String = {"PurchaseOrderItemID", "PurchaseOrderID", "PurchaseOrderItemQty", _
                                       "ItemID", "PurchaseOrderItemReceivedQty", "PurchaseOrderItemModified", _
                                       "PurchaseOrderCost", "InventoryID", "PurchaseOrderItemComment"}
        ' Each comma-separated part is checked on its own. A trailing or doubled comma yields an
        ' empty part, which fails the token count below, so "ItemID," is rejected.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Only spaces and tabs separate tokens. A part written across a line break therefore
            ' stays one token and fails the column match.
            Dim astrTokens() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, _
                                                       StringSplitOptions.RemoveEmptyEntries)
            ' One token means a bare column, and two mean a column and a direction. Anything
            ' longer, such as "ItemID DESC NULLS", is rejected.
            If astrTokens.Length = 0 OrElse astrTokens.Length > 2 Then Return False
            ' Brackets are stripped from both ends before the case-insensitive match, so both
            ' [ItemID] and itemid pass. The part is still used in the SQL exactly as the caller
            ' wrote it.
            If Not astrColumns.Contains(astrTokens(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) Then
                Return False
            End If
            ' The direction, when present, must be ASC or DESC in any letter case, so "ItemID
            ' descending" is rejected.
            If astrTokens.Length = 2 AndAlso _
               Not String.Equals(astrTokens(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
               Not String.Equals(astrTokens(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                Return False
            End If
        Next
        ' Reached only when every part has passed. For example, "PurchaseOrderCost desc, [ItemID]"
        ' returns True.
        Return True
    End Function

#End Region

#End Region

End Class
