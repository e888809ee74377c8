' Reads rows of the iPurchaseOrder table into typed datasets, typed tables or single typed rows,
' always selecting the same fifteen columns. Filtered overloads turn each SqlParameter's name,
' minus its '@', into a column condition, join them with AND and attach the parameters to the
' command, so parameter names must equal column names. The Like variants compare string values
' with LIKE and other values with '='. Sort variants append the caller's ORDER BY text only after
' CheckOrderBy has accepted it. The GetRecord methods run on the bare connection, the others pass
' a transaction to each command, and each query method rethrows ThreadAbortException but wraps
' other failures in ApplicationException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrder

    ''' <summary>
    ''' Columns a caller may sort by; CheckOrderBy matches them case-insensitively and without
    ''' brackets. The list mirrors the SELECT column list, so a column added to the queries must
    ''' also be added here before anyone can sort by it.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = { _
        "PurchaseOrderID", "PurchaseOrderNo", "PurchaseOrderDateRequired", "PurchaseOrderIsClosed", _
        "PurchaseOrderNote", "PurchaseOrderDatePlaced", "PurchaseOrderStatus", "iSupplierCompanyID", _
        "PurchaseOrderRequisitioner", "PurchaseOrderConfirmingTo", "PurchaseOrderShipTo", "PurchaseOrderShipvia", _
        "PurchaseOrderSupplierName", "PurchaseOrderSupplierEmail", "PurchaseOrderModified"}

    ''' <summary>
    ''' Checks a comma-separated sort list and returns it unchanged, or throws. "PurchaseOrderNo
    ''' DESC, [PurchaseOrderID]" passes: the first item splits into two parts with a valid
    ''' direction, and the second is one part whose brackets are stripped before the lookup. An
    ''' empty string, a trailing comma or "a,,b" all give an item with no parts and throw. A Nothing
    ''' argument fails in Split with a NullReferenceException rather than an ApplicationException.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        For Each strItem As String In strOrderBy.Split(","c)
            ' Splits on any run of spaces, tabs or line breaks and drops the empty pieces, so
            ' "PurchaseOrderNo   ASC" still gives two parts. It also means anything that is not
            ' whitespace, such as a semicolon or a parenthesis, stays inside a part and fails the
            ' later checks.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means the item was empty or only whitespace. Three or more parts, such as
            ' "PurchaseOrderNo ASC extra", is rejected, so each item is exactly a column with an
            ' optional direction.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            ' Only one outer pair of brackets is removed, and only for the lookup.
            ' "[PurchaseOrderNo]" is checked as PurchaseOrderNo, while "[[PurchaseOrderNo]]"
            ' becomes "[PurchaseOrderNo]" and fails. The returned text keeps the brackets as the
            ' caller wrote them.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            If Not Array.Exists(astrOrderByColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase)) Then _
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            ' The direction is optional, and when given it must be ASC or DESC in any letter case.
            ' For example "PurchaseOrderNo desc" passes and "PurchaseOrderNo DOWN" throws.
            If astrParts.Length = 2 AndAlso _
               Not String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
               Not String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then _
                Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
        Next
        ' Returns the caller's original text rather than a rebuilt list, because every item has
        ' already been checked against the column list and the direction words.
        Return strOrderBy
    End Function

#Region "Get records"

    ''' <summary>
    ''' Fills a new typed dataset's "iPurchaseOrder" table with every matching row. The command
    ''' carries no transaction, so it suits a connection without a pending local transaction;
    ''' SqlClient refuses to run a command that omits one that is pending. With no parameters the
    ''' query has no WHERE clause and returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                               ByVal ParamArray aspParams() As SqlParameter _
                                               ) As clsDsiPurchaseOrder
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            ' Each parameter becomes an equality test on the column of the same name.
            ' "@PurchaseOrderNo" gives "[PurchaseOrderNo] = @PurchaseOrderNo". Trim removes '@'
            ' from both ends of the name, so a name that is not a column makes the server reject
            ' the query, and that error surfaces as the wrapped exception below.
            For Each spParam As SqlParameter In aspParams
                ' A name without the leading '@' would not match the placeholder that SqlClient
                ' binds, so it is refused before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Conditions are joined with AND, so a row must satisfy every parameter. Two
            ' parameters give "WHERE [A] = @A AND [B] = @B".
            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")

            Using scCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are added to this command as they are. SqlClient
                ' lets a parameter belong to only one collection at a time, so passing the same
                ' objects to another command while this one holds them fails.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' Assigning to the function name sets the return value. Filling the named
                    ' table "iPurchaseOrder" puts the rows into the typed dataset's own table
                    ' rather than a new generic one.
                    GetRecord = New clsDsiPurchaseOrder
                    sdaAdapter.Fill(GetRecord, "iPurchaseOrder")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not hidden inside the
            ' ApplicationException below.
            Throw
        Catch exError As Exception
            ' Any other failure, including bad SQL from a wrong parameter name, is wrapped with
            ' the table name and the original exception as the inner exception.
            Throw New ApplicationException("clsDbiPurchaseOrder.GetRecord: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                               ByVal ParamArray aspParams() As SqlParameter _
                                               ) As clsDsiPurchaseOrder
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test uses the runtime type of Value, not the SqlDbType. A DBNull or Nothing
                ' value therefore takes the '=' branch, and under the default ANSI null setting "=
                ' NULL" matches no row.
                If TypeOf spParam.Value Is String Then
                    lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")

            Using scCommand = New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    GetRecordLike = New clsDsiPurchaseOrder
                    sdaAdapter.Fill(GetRecordLike, "iPurchaseOrder")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetRecord: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

#End Region

#Region "Get data rows"

    ''' <summary>
    ''' Returns the first row of an unfiltered query, or Nothing when the table is empty. The query
    ''' has no ORDER BY, so SQL does not define which row comes first. The whole table is still read
    ''' into memory.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction _
                                                ) As clsDriPurchaseOrder
        ' Nothing is the result whenever the fill returns no rows.
        GetDataRow = Nothing
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"
            ' The transaction is attached so the command can run on a connection inside that
            ' transaction. The caller owns both the connection and the transaction, and this
            ' method opens and commits neither.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                    Using dt As New clsDtiPurchaseOrder
                        sdaAdapter.Fill(dt)
                        ' Only the first row is kept. Any further rows are dropped together with
                        ' the temporary table.
                        If dt.Rows.Count > 0 Then _
                            GetDataRow = dt.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Same filter building as GetRecord, with the transaction attached. Returns the first matching
    ''' row or Nothing. When several rows match, only the first returned by the server is kept.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter _
                                                ) As clsDriPurchaseOrder
        GetDataRow = Nothing
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dt As New clsDtiPurchaseOrder
                        sdaAdapter.Fill(dt)
                        If dt.Rows.Count > 0 Then _
                            GetDataRow = dt.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' The LIKE variant of the filtered GetDataRow. String values match with LIKE and all other
    ''' values with '='. When a pattern such as "North%" matches several rows, only the first is
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter _
                                                ) As clsDriPurchaseOrder
        GetDataRowLike = Nothing
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Deciding by Value's runtime type means a string value always takes the LIKE
                ' branch, even when the column is numeric. In that case SQL Server converts the
                ' value for the comparison.
                If TypeOf spParam.Value Is String Then
                    lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dt As New clsDtiPurchaseOrder
                        sdaAdapter.Fill(dt)
                        If dt.Rows.Count > 0 Then _
                            GetDataRowLike = dt.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal lngPurchaseOrderID As Int64 _
                                                ) As clsDriPurchaseOrder
        GetDataRow = Nothing
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder] " & _
                                   "WHERE [PurchaseOrderID] = @PurchaseOrderID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the parameter type from the Int64 argument, so the value is
                ' sent as bigint.
                scCommand.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dt As New clsDtiPurchaseOrder
                        sdaAdapter.Fill(dt)
                        If dt.Rows.Count > 0 Then _
                            GetDataRow = dt.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

#End Region

#Region "Get data tables"

    ''' <summary>
    ''' Returns every row of the table in a new typed table. With no ORDER BY, the row order is
    ''' whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                                  ByVal stTransaction As SqlTransaction _
                                                  ) As clsDtiPurchaseOrder
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtiPurchaseOrder
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row sorted by the caller's ORDER BY text. Because CheckOrderBy runs inside the
    ''' Try, an invalid sort list, or a Nothing one, reaches the caller as the wrapped
    ''' ApplicationException, with CheckOrderBy's message in the inner exception.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                                      ByVal scConnection As SqlConnection, _
                                                      ByVal stTransaction As SqlTransaction _
                                                      ) As clsDtiPurchaseOrder
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtiPurchaseOrder
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row whose columns equal the given parameter values, combined with AND, in a
    ''' new typed table. With no parameters it behaves like the unfiltered GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                                  ByVal stTransaction As SqlTransaction, _
                                                  ByVal ParamArray aspParams() As SqlParameter _
                                                  ) As clsDtiPurchaseOrder
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtiPurchaseOrder
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter with a checked sort list. The WHERE clause is built first and
    ''' the ORDER BY is appended after it, because SQL requires ORDER BY to follow WHERE.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                                      ByVal scConnection As SqlConnection, _
                                                      ByVal stTransaction As SqlTransaction, _
                                                      ByVal ParamArray aspParams() As SqlParameter _
                                                      ) As clsDtiPurchaseOrder
        Try
            Dim lstParamStrings As New List(Of String)
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " & _
                                   "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], " & _
                                   "[PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], " & _
                                   "[PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] " & _
                                   "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstParamStrings.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamStrings.Count > 0 Then _
                strSQL &= " WHERE " & Join(lstParamStrings.ToArray(), " AND ")
            ' The sort text is checked only after the parameters have passed their '@' checks. A
            ' missing '@' is therefore reported before an invalid sort list.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' A new typed table is created for each call, so the caller never gets rows
                    ' left over from an earlier query.
                    GetDataTableSort = New clsDtiPurchaseOrder
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & exError.Message, exError)
        End Try
    End Function

#End Region

End Class
