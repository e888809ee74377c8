' Reads rows of the iPurchaseOrder table through SqlClient and returns them as the typed table
' clsDtiPurchaseOrder or as a single typed row, clsDriPurchaseOrder. All methods select the same
' fifteen columns and open their own connection from ApplicationVariables.gConnectionString,
' closing it before they return. The ParamArray overloads turn each SqlParameter into a WHERE
' condition on the column named by the parameter, and the Like variants use LIKE for string
' values. The Sort variants check the caller's ORDER BY text against a pattern before appending
' it. Any failure other than a thread abort comes back as an ApplicationException wrapping the
' original error.
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiPurchaseOrder
#Region "    GetDataRow  "

    ''' <summary>
    ''' Returns the first row matching every given parameter, or Nothing when no row matches. With
    ''' no parameters there is no WHERE clause, so the first row of the whole table comes back, and
    ''' with no ORDER BY, SQL Server does not fix which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriPurchaseOrder
        Dim drReturn As clsDriPurchaseOrder = Nothing
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' Each parameter name is also the column name, so "@PurchaseOrderNo" becomes the
            ' condition "[PurchaseOrderNo] = @PurchaseOrderNo". Two parameters are joined as "[A]
            ' = @A AND [B] = @B".
            For Each spParam As SqlParameter In aspParams
                ' This exception is thrown inside the Try, so callers see it wrapped by the
                ' general Catch below, with this message repeated after the method prefix.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes "@" from both ends of the name, and the result is placed between
                ' brackets as the column identifier. The value itself travels only as a parameter.
                strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' The conditions are joined with AND only, so a row must satisfy all of them. An empty
            ' ParamArray leaves the query unfiltered.
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    ' The caller's parameter objects are attached to this command as they are.
                    ' ADO.NET refuses a SqlParameter that already belongs to another command's
                    ' collection, and that error surfaces here wrapped as an ApplicationException.
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        ' The typed table is filled so the result has the typed columns. The cast
                        ' on the next line requires this table to produce clsDriPurchaseOrder
                        ' rows.
                        Using dtb As New clsDtiPurchaseOrder
                            sqlDa.Fill(dtb)
                            ' Only row 0 is kept, and any further matches are discarded. An empty
                            ' result leaves drReturn as Nothing.
                            If dtb.Rows.Count > 0 Then drReturn = CType(dtb.Rows(0), clsDriPurchaseOrder)
                        End Using
                    End Using
                End Using
                ' The enclosing Using also disposes the connection when an exception skips this
                ' Close.
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not wrapped into an
            ' ApplicationException by the next Catch.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended for
            ' logging.
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
        ' Reached only on success, so Nothing here means no row matched, not that an error
        ' occurred.
        Return drReturn
    End Function


    ''' <summary>
    ''' Works like GetDataRow, except that string-valued parameters are matched with LIKE. The
    ''' caller supplies any wildcards in the value, for example "PO-1%" to match numbers starting
    ''' with PO-1.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriPurchaseOrder
        Dim drReturn As clsDriPurchaseOrder = Nothing
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice is made on the value's runtime type. A String value gets LIKE, while
                ' numbers, dates, booleans and DBNull.Value get an equality test.
                If TypeOf spParam.Value Is String Then
                    ' LIKE without wildcards in the value behaves much like equality, so a plain
                    ' string such as "PO-100" still finds that exact number.
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values compare with "=", so a DBNull.Value parameter gives "[Col]
                    ' = NULL", which matches no rows under standard SQL NULL semantics.
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Using dtb As New clsDtiPurchaseOrder
                            sqlDa.Fill(dtb)
                            If dtb.Rows.Count > 0 Then drReturn = CType(dtb.Rows(0), clsDriPurchaseOrder)
                        End Using
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function


#End Region

#Region "    GetDataRow By Primary Key(s)  "

    ''' <summary>
    ''' Looks up one purchase order by its key. Nothing is returned when no row has that
    ''' PurchaseOrderID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngPurchaseOrderID As Int64) As clsDriPurchaseOrder
        Dim drReturn As clsDriPurchaseOrder = Nothing
        Try
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder] WHERE [PurchaseOrderID] = @PurchaseOrderID"
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    ' AddWithValue infers the SQL type from the Int64 argument, so the key is sent
                    ' as bigint.
                    sqlCmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Using dtb As New clsDtiPurchaseOrder
                            sqlDa.Fill(dtb)
                            ' Only the first row is kept. The key condition means at most one row
                            ' is expected here.
                            If dtb.Rows.Count > 0 Then drReturn = CType(dtb.Rows(0), clsDriPurchaseOrder)
                        End Using
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataRow: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function


#End Region

#Region "    GetDataTable Methods  "

    ''' <summary>
    ''' Returns every row of the table, unfiltered and unsorted. An empty table yields an empty
    ''' clsDtiPurchaseOrder, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiPurchaseOrder
        Try
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        ' The table is not in a Using block because it is the return value and
                        ' must outlive this method.
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        ' The result is assigned to the function name. The method has no Return
                        ' statement, so this is how the value gets back to the caller, since every
                        ' failure path throws instead.
                        GetDataTable = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows ordered by the caller's text, which is placed directly into the SQL after
    ''' the pattern check.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiPurchaseOrder
        Try
            ' The pattern accepts a comma-separated list of word-character column names, each
            ' optionally in brackets and followed by ASC or DESC in any case. For example,
            ' "PurchaseOrderDatePlaced DESC, [PurchaseOrderID]" passes, while "PurchaseOrderNo;
            ' DELETE" fails on the semicolon. Nothing becomes an empty string, which fails because
            ' a name needs at least one character.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Column names are not checked against the table. A well-formed but unknown name
            ' passes the pattern and fails at the server, which the Catch then wraps.
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder] ORDER BY " & strOrderBy
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        GetDataTableSort = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows whose columns equal every given parameter, using the same name-to-column
    ''' mapping as GetDataRow. With no parameters, the full table is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiPurchaseOrder
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' Conditions are combined only with AND, so there is no way to ask for rows matching
            ' either of two values.
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        GetDataTable = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Combines the equality filter of GetDataTable with the ORDER BY check of GetDataTableSort.
    ''' The WHERE clause must come before ORDER BY in the SQL, which is why the sort text is
    ''' appended last.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiPurchaseOrder
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' The parameters are validated before the sort text, so a name missing "@" is reported
            ' even when the sort expression is also invalid.
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            ' This uses the same pattern as the single-argument GetDataTableSort. Nothing or a
            ' text with any character outside names, brackets, whitespace, commas and ASC/DESC is
            ' rejected.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Only text that passed the check above is concatenated here. The parameter values
            ' never enter the SQL text.
            strSql &= " ORDER BY " & strOrderBy
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        GetDataTableSort = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiPurchaseOrder
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A string that holds a number still uses LIKE, because the test looks at the .NET
                ' type of Value and not at the column's SQL type.
                If TypeOf spParam.Value Is String Then
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        GetDataTableLike = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' This is the LIKE filter of GetDataTableLike followed by a checked ORDER BY, and it builds
    ''' the SQL in the same order as the equality-sorted overload.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiPurchaseOrder
        Try
            Dim strParameters As New Generic.List(Of String)
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If strParameters.Count > 0 Then strSql &= " WHERE " & Join(strParameters.ToArray, " AND ")
            ' The sort check runs after all parameters have passed the "@" test.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    sqlCmd.Parameters.AddRange(aspParams)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        GetDataTableLikeSort = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "    GetDataTable Methods by Primary Key(s)  "

    ''' <summary>
    ''' Returns a table holding the purchase order with this key. The table has zero rows when the
    ''' key is not found, so callers test Rows.Count instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngPurchaseOrderID As Int64) As clsDtiPurchaseOrder
        Try
            Dim strSql As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder] WHERE [PurchaseOrderID] = @PurchaseOrderID"
            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                sqlConn.Open()
                Using sqlCmd As New SqlClient.SqlCommand(strSql, sqlConn)
                    ' The key goes in as a bigint parameter, as in the row overload. The SQL text
                    ' is fixed and does not depend on the argument.
                    sqlCmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using sqlDa As New SqlClient.SqlDataAdapter(sqlCmd)
                        Dim dtbReturn As New clsDtiPurchaseOrder
                        sqlDa.Fill(dtbReturn)
                        ' The returned table is left undisposed on purpose, because ownership
                        ' passes to the caller.
                        GetDataTable = dtbReturn
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function


#End Region

End Class
