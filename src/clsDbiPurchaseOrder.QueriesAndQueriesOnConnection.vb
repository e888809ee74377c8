' Reads rows of the iPurchaseOrder table into the typed data set, data table and data row classes.
' Every method sends the same fixed SELECT of fifteen columns. Where parameters are given, it adds
' a WHERE clause built from the SqlParameter names: each name without its '@' becomes a column,
' and the conditions are joined with AND. The sort variants also add an ORDER BY, and the result
' is filled through a SqlDataAdapter. GetRecordLike opens its own connection from the application
' connection string, while every other method runs on the connection the caller passes. Any
' failure other than a thread abort is rethrown as an ApplicationException that wraps the
' original.
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrder

#Region "        Structures"

#End Region

#Region "        Public Methods (Retrieval)"

#Region "        'GetRecord' Methods"

#Region "            GetRecord Overload 1"



#End Region

#Region "            GetRecord Overload 3"

    ''' <summary>Returns all records that match the sql parameters provided. If no records match then this returns nothing.</summary>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPurchaseOrder

        ' The '@' name check sits inside this Try as well, so its ApplicationException is caught
        ' by the general Catch below and wrapped a second time, with the method prefix added.
        Try

            ' Holds one condition per parameter; they are joined with AND later, so a row must
            ' satisfy every condition to be returned.
            Dim alWhere As New List(Of String)
            ' This column list is repeated word for word in each method here, so adding a column
            ' means changing every copy. Fill matches the result columns to the typed table's
            ' columns by name.
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' Each parameter name doubles as the column name, so "@PurchaseOrderNo" filters
            ' [PurchaseOrderNo]. An empty array skips the loop, leaving the query without a WHERE,
            ' and every row is returned.
            For Each sp As SqlParameter In aspParams

                ' Without the leading '@', a name such as "PurchaseOrderNo" would yield
                ' "[PurchaseOrderNo] LIKE PurchaseOrderNo", which compares the column with itself.
                ' It is rejected before any SQL is sent.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Only a value whose runtime type is String gets LIKE, so wildcards in the value
                ' take effect: "PO%" matches "PO123". Numbers, dates, booleans and DBNull fall
                ' through to "=".
                If TypeOf sp.Value Is String Then
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] LIKE " & sp.ParameterName)
                Else
                    ' A DBNull value produces "= @name", which under ANSI null comparison matches
                    ' no rows rather than the rows holding null.
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] = " & sp.ParameterName)
                End If

            Next
            ' Example: @PurchaseOrderNo = "PO%" and @PurchaseOrderIsClosed = False give " WHERE
            ' [PurchaseOrderNo] LIKE @PurchaseOrderNo AND [PurchaseOrderIsClosed] =
            ' @PurchaseOrderIsClosed".
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            ' Only this method creates and owns its connection. The Using disposes it on every
            ' exit, including the Return from inside the nested blocks.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scSelect As New SqlCommand(strSql, scConnection)
                    ' The same parameter objects that produced the WHERE text are attached, so the
                    ' placeholder names match by construction. A SqlParameter can sit in only one
                    ' parameter collection at a time, so passing instances still held by another
                    ' command makes AddRange throw.
                    scSelect.Parameters.AddRange(aspParams)

                    Using sdaLoad As New SqlDataAdapter(scSelect)
                        ' Fills the table named "iPurchaseOrder" inside the typed data set. When
                        ' nothing matches, the caller gets the data set with an empty table, not
                        ' Nothing.
                        Dim tblResults As New clsDsiPurchaseOrder
                        sdaLoad.Fill(tblResults, "iPurchaseOrder") '<-- This line fills the dataset with the information from the database
                        Return tblResults
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is, so an aborting thread sees its own exception type rather than the
            ' wrapper below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the table name and the original message, and the
            ' original is kept as the InnerException.
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetRecord: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#End Region

#Region "        'GetDataRow' Methods"

#Region "            GetDataRow Overload 1"

    ''' <summary>Returns the first record in the table.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    Friend Shared Function GetDataRow( _
                                ByVal scConnection As SqlConnection) As clsDriPurchaseOrder

        ' Stays Nothing when the table is empty; that is how this method reports that no record
        ' was found.
        Dim driReturn As clsDriPurchaseOrder = Nothing
        Try

            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"

            ' The caller's connection is used as given. SqlDataAdapter.Fill opens it if it is
            ' closed and closes it again afterwards, and leaves an already open connection open.
            Using scSelect As New SqlCommand(strSql, scConnection)

                Using sdaLoad As New SqlDataAdapter(scSelect)
                    ' The filled table lives only inside this block, so the first row is taken out
                    ' before the block ends.
                    Using dtiResults As New clsDtiPurchaseOrder
                        sdaLoad.Fill(dtiResults)
                        ' With no ORDER BY, SQL guarantees no row order, so "first" means
                        ' whichever row the server happens to return first.
                        If dtiResults.Rows.Count > 0 Then _
                            driReturn = dtiResults.Rows(0)
                    End Using
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

        ' Both the found case and the empty case leave through this single Return after the Try.
        Return driReturn

    End Function

#End Region

#Region "            GetDataRow Overload 2"

    ''' <summary>Returns the first record that matches the parameters supplied.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetDataRow( _
                                ByVal scConnection As SqlConnection, _
                                ByVal ParamArray aspParams As SqlParameter()) As clsDriPurchaseOrder

        ' Remains Nothing when no row satisfies every condition.
        Dim driReturn As clsDriPurchaseOrder = Nothing
        Try

            ' Unlike GetDataRowLike, every condition here uses "=", even for string values, so
            ' strings must match exactly.
            Dim alWhere As New List(Of String)
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each sp As SqlParameter In aspParams

                ' The same rule as elsewhere applies: a name without '@' throws, and this method's
                ' Catch then wraps the exception.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Example: @PurchaseOrderID = 42 gives "[PurchaseOrderID] = @PurchaseOrderID", and
                ' two parameters give two conditions joined by AND.
                alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                    "] = " & sp.ParameterName)

            Next
            ' With no parameters there is no WHERE, and the call behaves like overload 1.
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            Using scSelect As New SqlCommand(strSql, scConnection)
                ' The parameter objects are attached as passed, so their values, types and names
                ' travel to the server unchanged.
                scSelect.Parameters.AddRange(aspParams)

                Using sdaLoad As New SqlDataAdapter(scSelect)
                    Using dtiResults As New clsDtiPurchaseOrder
                        sdaLoad.Fill(dtiResults)
                        ' Several rows can satisfy the filter, but only Rows(0) is kept, and its
                        ' order is not guaranteed without an ORDER BY.
                        If dtiResults.Rows.Count > 0 Then _
                            driReturn = dtiResults.Rows(0)
                    End Using
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function

#End Region

#Region "            GetDataRowLike Overload 2"

    ''' <summary>Gets the first record that matches the parameters supplied, using 'LIKE' instead of '=' for string values.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter()) As clsDriPurchaseOrder

        ' Stays Nothing when no row matches the patterns and values.
        Dim driResults As clsDriPurchaseOrder = Nothing
        Try

            Dim alWhere As New List(Of String)
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' Uses the same per-parameter choice as GetRecordLike, LIKE for strings and "="
            ' otherwise, but returns only one row.
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Example: @PurchaseOrderSupplierName = "%North%" gives
                ' "[PurchaseOrderSupplierName] LIKE @PurchaseOrderSupplierName", which matches any
                ' name containing "North".
                If TypeOf sp.Value Is String Then
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] LIKE " & sp.ParameterName)
                Else
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] = " & sp.ParameterName)
                End If
            Next
            ' Conditions are joined with AND, so a pattern match on one column does not loosen the
            ' equality tests on the others.
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            Using scSelect As New SqlCommand(strSql, scConnection)
                scSelect.Parameters.AddRange(aspParams)

                Using sdaLoad As New SqlDataAdapter(scSelect)
                    Using dtiResults As New clsDtiPurchaseOrder
                        sdaLoad.Fill(dtiResults)
                        ' A broad pattern can match many rows, but only the first one returned is
                        ' kept.
                        If dtiResults.Rows.Count > 0 Then _
                            driResults = dtiResults.Rows(0)
                    End Using
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

        Return driResults

    End Function

#End Region

#Region "            GetDataRow Overload 3"

    ''' <summary>Retrieves the row in the table that contains the supplied primary key.</summary>
    ''' <param name="scConnection">The connection to the database.</param>
    ''' <param name="lngPurchaseOrderID">The key to search for.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal lngPurchaseOrderID As Int64) As clsDriPurchaseOrder

        ' Remains Nothing when no row carries this PurchaseOrderID.
        Dim driReturn As clsDriPurchaseOrder = Nothing
        Try
            ' The filter is fixed in the SQL text, so no parameter-name validation or WHERE
            ' building is needed here.
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder] WHERE [PurchaseOrderID] = @PurchaseOrderID"

            Using scSelect As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers SqlDbType.BigInt from the Int64 argument.
                scSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)

                Using sdaLoad As New SqlDataAdapter(scSelect)
                    Using dtiResults As New clsDtiPurchaseOrder
                        sdaLoad.Fill(dtiResults)
                        ' Rows(0) is taken regardless of how many rows come back.
                        If dtiResults.Rows.Count > 0 Then _
                            driReturn = dtiResults.Rows(0)
                    End Using
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

        Return driReturn

    End Function

#End Region

#End Region

#Region "        'GetDataTable' Methods"

#Region "            GetDataTable Overload 1"

    ''' <summary>Returns a datatable with all the records in it.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
        As clsDtiPurchaseOrder

        Try

            ' No filter is applied, so the whole table is loaded into memory in one call.
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"

            ' Uses the caller's connection with the same Fill open and close behaviour described
            ' for GetDataRow.
            Using scSelect As New SqlCommand(strSql, scConnection)

                Using sdaLoad As New SqlDataAdapter(scSelect)

                    ' The returned table is created outside any Using, so the caller owns it.
                    ' Returning from inside the Using blocks still disposes the adapter and the
                    ' command.
                    Dim tblResults As New clsDtiPurchaseOrder
                    sdaLoad.Fill(tblResults) '<-- This line fills the datatable with the information from the database
                    Return tblResults

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "            GetDataTable Overload 2"

    ''' <summary>Returns a datatable with all the records in it.</summary>
    ''' <param name="strOrderBy">The sort order as returned by dsiPurchaseOrder.Sort.</param>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection) _
                                            As clsDtiPurchaseOrder

        Try

            ' strOrderBy is appended verbatim: "[PurchaseOrderNo] DESC" gives "... FROM
            ' [iPurchaseOrder] ORDER BY [PurchaseOrderNo] DESC". An empty string leaves a bare
            ' ORDER BY, which the server rejects, and that error arrives here wrapped as an
            ' ApplicationException.
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder] ORDER BY " & strOrderBy

            Using scSelect As New SqlCommand(strSql, scConnection)

                Using sdaLoad As New SqlDataAdapter(scSelect)

                    ' The rows are loaded in the order the server sorted them, so the table's row
                    ' order follows strOrderBy.
                    Dim tblResults As New clsDtiPurchaseOrder
                    sdaLoad.Fill(tblResults) '<-- This line fills the datatable with the information from the database
                    Return tblResults

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "            GetDataTable Overload 3"

    ''' <summary>Returns a datatable with all the records that match the parameters supplied.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetDataTable( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams As SqlParameter()) As clsDtiPurchaseOrder

        Try
            ' Every condition uses "=", so a string value must match exactly; GetDataTableLike is
            ' the pattern-matching form.
            Dim alWhere As New List(Of String)
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' Each parameter contributes one condition, with its name checked for a leading '@'
            ' before any SQL is sent.
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                    "] = " & sp.ParameterName)
            Next
            ' With an empty parameter array the result is the same as overload 1: every row.
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            Using scSelect As New SqlCommand(strSql, scConnection)
                ' The attached parameters supply the values for the placeholders written into the
                ' WHERE text above.
                scSelect.Parameters.AddRange(aspParams)

                Using sdaLoad As New SqlDataAdapter(scSelect)

                    ' Every matching row is kept, and none is dropped as the GetDataRow overloads
                    ' do.
                    Dim tblResults As New clsDtiPurchaseOrder
                    sdaLoad.Fill(tblResults) '<-- This line fills the datatable with the information from the database
                    Return tblResults

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "            GetDataTable Overload 4"
    ''' <summary>
    ''' Returns a datatable with all the records that match the parameters supplied, sorted.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order as returned by dsiPurchaseOrder.Sort.</param>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPurchaseOrder

        Try
            ' Builds the same equality conditions as overload 3; the sort is added only after
            ' them.
            Dim alWhere As New List(Of String)
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' The parameter names are validated and turned into "=" conditions exactly as in
            ' GetDataTable overload 3.
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                    "] = " & sp.ParameterName)
            Next
            ' Example: @PurchaseOrderIsClosed = False with strOrderBy "[PurchaseOrderDatePlaced]"
            ' gives " WHERE [PurchaseOrderIsClosed] = @PurchaseOrderIsClosed ORDER BY
            ' [PurchaseOrderDatePlaced]".
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            ' This must come after the WHERE is appended, because SQL requires WHERE before ORDER
            ' BY. With no parameters only the ORDER BY follows the FROM.
            strSql &= " ORDER BY " & strOrderBy
            Using scSelect As New SqlCommand(strSql, scConnection)
                ' The parameters are attached after the text is complete; the command's text and
                ' its parameters are independent, so this order is free.
                scSelect.Parameters.AddRange(aspParams)

                Using sdaLoad As New SqlDataAdapter(scSelect)

                    Dim tblResults As New clsDtiPurchaseOrder
                    sdaLoad.Fill(tblResults) '<-- This line fills the datatable with the information from the database
                    ' The caller receives every matching row, sorted by the server, in a table it
                    ' now owns.
                    Return tblResults

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "            GetDataTableLike Overload 1"

    ''' <summary>Returns a datatable with all the records that match the parameters supplied, using 'LIKE' instead of '=' for string values.</summary>
    ''' <param name="scConnection">The open connection to use when accessing the table.</param>
    ''' <param name="aspParams">The parameters to apply to the select statement.</param>
    Friend Shared Function GetDataTableLike( _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams As SqlParameter()) As clsDtiPurchaseOrder

        Try
            ' Collects one condition per parameter, each choosing LIKE or "=" by the value's type.
            Dim alWhere As New List(Of String)
            Dim strSql As String = _
                "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], " & _
                "[PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], " & _
                "[PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " & _
                "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], " & _
                "[PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' Each name is checked and mapped to a column just as in GetRecordLike, but this
            ' method runs on the caller's connection.
            For Each sp As SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Only String values become LIKE conditions, so a caller who wants a partial match
                ' must put % or _ in the value itself. Without wildcards, LIKE behaves much like
                ' equality.
                If TypeOf sp.Value Is String Then
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] LIKE " & sp.ParameterName)
                Else
                    alWhere.Add("[" & sp.ParameterName.Trim("@"c) & _
                        "] = " & sp.ParameterName)
                End If
            Next
            ' Every pattern and every equality must hold for a row to be included.
            If alWhere.Count > 0 Then strSql &= " WHERE " & _
                Join(alWhere.ToArray, " AND ")

            Using scSelect As New SqlCommand(strSql, scConnection)
                scSelect.Parameters.AddRange(aspParams)

                Using sdaLoad As New SqlDataAdapter(scSelect)

                    Dim tblResults As New clsDtiPurchaseOrder
                    ' Returns all matching rows in the order the server returns them, or an empty
                    ' table if none match.
                    sdaLoad.Fill(tblResults) '<-- This line fills the datatable with the information from the database
                    Return tblResults

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#End Region
#End Region

End Class
