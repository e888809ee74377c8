' Reads rows of the iPurchaseOrder table into typed results: one method fills a typed data table,
' and the rest fill the table named "iPurchaseOrder" in a typed data set. Every query selects the
' same fifteen columns. The queries differ only in their WHERE clause and in an optional ORDER BY.
' The WHERE clause is built from a single ID, from caller-supplied SqlParameter objects whose
' names double as column names, or is left out. Any sort text goes through ValidatedOrderBy, which
' checks each term against the allowed column list before the text is joined into the SQL. Each
' call opens its own connection from ApplicationVariables.gConnectionString and fills a new
' result. Failures, including validation failures, come back as an ApplicationException with the
' original as inner exception; ThreadAbortException is rethrown unchanged.
Imports System
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiPurchaseOrder

    ' Columns of db table "iPurchaseOrder" that a sort expression may refer to
    Private Shared ReadOnly mastrPurchaseOrderSortColumns As String() = { _
        "PurchaseOrderID", "PurchaseOrderNo", "PurchaseOrderDateRequired", "PurchaseOrderIsClosed", _
        "PurchaseOrderNote", "PurchaseOrderDatePlaced", "PurchaseOrderStatus", "iSupplierCompanyID", "PurchaseOrderRequisitioner", _
        "PurchaseOrderConfirmingTo", "PurchaseOrderShipTo", "PurchaseOrderShipvia", "PurchaseOrderSupplierName", _
        "PurchaseOrderSupplierEmail", "PurchaseOrderModified"}

    ' Returns strOrderBy when it is a comma separated list of table columns, each optionally followed by ASC or DESC
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
        ' A null expression is rejected at once. An empty one fails further down, because
        ' splitting "" yields a single term with no parts.
        If strOrderBy Is Nothing Then _
            Throw New ApplicationException("Sort expression missing.")
        ' Each comma-separated term is checked on its own. An empty term, such as the one after
        ' the trailing comma in "PurchaseOrderNo,", fails the whole expression.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate words, and empty entries are dropped. So
            ' "PurchaseOrderNo   DESC" yields exactly two parts: the column and the direction.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                             StringSplitOptions.RemoveEmptyEntries)
            ' A term is well formed with one part (column only), or with two parts where the
            ' second is ASC or DESC in any case. Three or more parts, such as "PurchaseOrderNo
            ' DESC x", or a direction like "DOWN" fail here and skip the column lookup.
            Dim blnValid As Boolean = astrParts.Length = 1 OrElse _
                (astrParts.Length = 2 AndAlso _
                 (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                  String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            If blnValid Then
                Dim strColumn As String = astrParts(0)
                ' An optional table qualifier, bracketed or not, is removed before the lookup, so
                ' "[iPurchaseOrder].[PurchaseOrderID]" becomes "[PurchaseOrderID]".
                If strColumn.StartsWith("[iPurchaseOrder].", StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strColumn.Substring("[iPurchaseOrder].".Length)
                ElseIf strColumn.StartsWith("iPurchaseOrder.", StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strColumn.Substring("iPurchaseOrder.".Length)
                End If
                ' Surrounding brackets are then removed, so "[PurchaseOrderID]" (17 characters)
                ' becomes "PurchaseOrderID". The length test leaves "[]" as it is, so it fails the
                ' lookup instead of turning into an empty name.
                If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)
                Dim strName As String = strColumn
                ' Each allowed column is compared with the stripped name, ignoring case, so
                ' "purchaseorderno" and "[PurchaseOrderNo]" are both accepted.
                blnValid = Array.Exists(mastrPurchaseOrderSortColumns, _
                    Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            End If
            ' One bad term rejects the whole expression, and the message quotes it in full.
            ' Callers build their SQL inside Try, so this error reaches their callers wrapped in a
            ' second ApplicationException.
            If Not blnValid Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        Next
        ' The caller's text is returned as written, not the stripped names. Qualifiers, brackets
        ' and direction words therefore reach the ORDER BY unchanged; for example,
        ' "iPurchaseOrder.PurchaseOrderNo desc" is returned as is.
        Return strOrderBy
    End Function

#Region "     GET DATA TABLES     "

    ' Returns DTE with schema and data from db table "iPurchaseOrder", sorting on strOrderBy
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal lngPurchaseOrderID As Long) _
                                            As clsDbiPurchaseOrder.clsDtiPurchaseOrder

        ' Filters on one ID and orders the result. ValidatedOrderBy runs while the SQL string is
        ' built, so a bad sort expression throws before any connection is opened.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder] " _
                        & "WHERE [PurchaseOrderID] = @PurchaseOrderID " _
                        & "ORDER BY " & ValidatedOrderBy(strOrderBy)

            ' Each call opens and disposes its own connection. Using releases it even if Fill
            ' throws, so the Close below runs only on success.
            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' The ID is passed as a parameter, not as SQL text. AddWithValue infers the
                    ' SQL type (bigint) from the Long value.
                    cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        ' The typed table is created just before Fill, which adds the returned
                        ' rows to it. If no row has the ID, the table comes back empty rather than
                        ' Nothing.
                        GetDataTableSort = New clsDbiPurchaseOrder.clsDtiPurchaseOrder
                        dta.Fill(GetDataTableSort)
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown untouched so it is not reported as a data error.
            ' Every other exception goes to the catch below.
            Throw
        Catch ex As Exception
            ' The message names the operation and the table, and the original exception is kept as
            ' InnerException. Callers thus see one exception type for connection, SQL and
            ' validation failures.
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "     GET DATA SETS     "

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSet() As clsDsiPurchaseOrder

        ' There is no WHERE or ORDER BY, so every row of the table is loaded in whatever order the
        ' server returns them.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        ' Each call returns a new data set, so results from earlier calls are
                        ' never merged into it.
                        GetDataSet = New clsDsiPurchaseOrder
                        ' Passing the source name "iPurchaseOrder" makes the adapter fill the data
                        ' set's table of that name instead of a default-named table.
                        dta.Fill(GetDataSet, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder", sorting on strOrderBy
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiPurchaseOrder

        ' Loads all rows, with the validated sort expression appended straight after FROM.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder] " _
                        & "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsiPurchaseOrder
                        ' Rows arrive in the server's ORDER BY order, and Fill adds them to the
                        ' table in that order.
                        dta.Fill(GetDataSetSort, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrder

        ' Builds one equality test per parameter and joins them with AND. For example,
        ' @PurchaseOrderStatus and @iSupplierCompanyID give WHERE [PurchaseOrderStatus] =
        ' @PurchaseOrderStatus AND [iSupplierCompanyID] = @iSupplierCompanyID. With no parameters,
        ' every row is returned.
        Try
            Dim aslstParams As New List(Of String)
            Dim asp As SqlParameter
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            For Each asp In aspParams
                ' Names must start with '@' because the name serves twice: without the '@' as the
                ' column, and in full as the placeholder. The check runs inside Try, so its error
                ' reaches callers wrapped.
                If Not asp.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " _
                        & "Parameter: " & asp.ParameterName)
                ' Trim strips '@' from both ends, so "@PurchaseOrderNo" becomes the column
                ' [PurchaseOrderNo]. Parameter names must therefore be column names of
                ' iPurchaseOrder.
                aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] = " & asp.ParameterName)
            Next
            ' The WHERE keyword is added only when at least one parameter was passed; an empty
            ' ParamArray leaves the query unfiltered.
            If aslstParams.Count > 0 _
                Then strSQL &= " WHERE " & String.Join(" AND ", aslstParams.ToArray)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' The same SqlParameter objects that named the placeholders also supply their
                    ' values, so every placeholder in the SQL has a matching parameter.
                    cmd.Parameters.AddRange(aspParams)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSet = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSet, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrder

        ' Builds the filter the same way as the parameter overload of GetDataSet, then sorts the
        ' result.
        Try
            Dim aslstParams As New List(Of String)
            Dim asp As SqlParameter
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " _
                        & "Parameter: " & asp.ParameterName)
                aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] = " & asp.ParameterName)
            Next
            If aslstParams.Count > 0 _
                Then strSQL &= " WHERE " & String.Join(" AND ", aslstParams.ToArray)
            ' Added last so that ORDER BY follows WHERE, as SQL requires. Parameter names have
            ' already been checked at this point, but no connection is open yet.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' Parameters are attached only after the full SQL text is built, because the
                    ' command needs both before Fill runs it.
                    cmd.Parameters.AddRange(aspParams)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSetSort, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrder

        ' Works like the parameter overload of GetDataSet, except that string-valued parameters
        ' are compared with LIKE. The caller supplies any wildcards in the value:
        ' @PurchaseOrderSupplierName set to "Ac%" matches names that start with "Ac".
        Try
            Dim aslstParams As New List(Of String)
            Dim asp As SqlParameter
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " _
                        & "Parameter: " & asp.ParameterName)
                ' The operator depends on the runtime type of Value. A String gets LIKE; anything
                ' else, such as a number, date, boolean or DBNull, gets =. A string with no % or _
                ' therefore acts much like an equality test.
                If TypeOf asp.Value Is String _
                    Then aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] LIKE " & asp.ParameterName) _
                    Else aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] = " & asp.ParameterName)
            Next
            ' Mixed conditions are still joined with AND, so a row must satisfy every LIKE and
            ' every equality.
            If aslstParams.Count > 0 _
                Then strSQL &= " WHERE " & String.Join(" AND ", aslstParams.ToArray)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSetLike = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSetLike, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrder

        ' Combines the LIKE filtering of GetDataSetLike with a validated ORDER BY after the WHERE
        ' clause.
        Try
            Dim aslstParams As New List(Of String)
            Dim asp As SqlParameter
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            For Each asp In aspParams
                If Not asp.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " _
                        & "Parameter: " & asp.ParameterName)
                ' Same rule as GetDataSetLike: a String value yields LIKE, and any other value
                ' yields =.
                If TypeOf asp.Value Is String _
                    Then aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] LIKE " & asp.ParameterName) _
                    Else aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] = " & asp.ParameterName)
            Next
            If aslstParams.Count > 0 _
                Then strSQL &= " WHERE " & String.Join(" AND ", aslstParams.ToArray)
            ' Sorting is applied after filtering. An invalid expression throws here, after all
            ' parameter names passed their check.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSetLikeSort = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSetLikeSort, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "     GET DATA RECORDS     "

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetDataSet(ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder

        ' Loads only the rows whose PurchaseOrderID equals the argument. No match gives an empty
        ' table, not an error.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder] " _
                        & "WHERE [PurchaseOrderID] = @PurchaseOrderID"

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' The placeholder name must match the @PurchaseOrderID in the WHERE text
                    ' above, or the command fails when Fill executes it.
                    cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSet = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSet, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder", sorting on strOrderBy
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal lngPurchaseOrderID As Long) _
                                          As clsDsiPurchaseOrder

        ' Same ID filter as the Long overload of GetDataSet, with the validated sort expression
        ' appended after WHERE.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder] " _
                        & "WHERE [PurchaseOrderID] = @PurchaseOrderID " _
                        & "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' Only the ID is a parameter; the sort text is already part of the SQL string.
                    cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsiPurchaseOrder
                        dta.Fill(GetDataSetSort, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ' Returns DSE with schema and data from db table "iPurchaseOrder"
    Friend Shared Function GetRecord(ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder

        ' Runs the same ID query as the Long overload of GetDataSet; only the method name in the
        ' error message differs.
        Try
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder] " _
                        & "WHERE [PurchaseOrderID] = @PurchaseOrderID"

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetRecord = New clsDsiPurchaseOrder
                        ' Fill adds every matching row, so the result holds all rows with this ID,
                        ' or none.
                        dta.Fill(GetRecord, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetRecord: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters by equality on each parameter, joined with AND, exactly as the parameter overload of
    ''' GetDataSet does. Nothing limits the result to one row, so several matches all land in the
    ''' table, and no parameters means every row.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrder

        Try
            Dim aslstParams As New List(Of String)
            Dim asp As SqlParameter
            Dim strSQL As String = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], " _
                        & "[PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], " _
                        & "[PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], " _
                        & "[PurchaseOrderSupplierEmail], [PurchaseOrderModified] " _
                        & "FROM [iPurchaseOrder]"

            For Each asp In aspParams
                ' The '@' check is the only check on names before they become column references in
                ' the SQL.
                If Not asp.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " _
                        & "Parameter: " & asp.ParameterName)
                ' Uses = even for string values; use GetDataSetLike when wildcard matching is
                ' wanted.
                aslstParams.Add("[" & asp.ParameterName.Trim("@"c) & "] = " & asp.ParameterName)
            Next
            If aslstParams.Count > 0 _
                Then strSQL &= " WHERE " & String.Join(" AND ", aslstParams.ToArray)

            Using cnn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)
                    ' These parameters give the values for the placeholders built in the loop
                    ' above, one for each.
                    cmd.Parameters.AddRange(aspParams)
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        GetRecord = New clsDsiPurchaseOrder
                        ' The data set's "iPurchaseOrder" table receives the rows; callers read
                        ' the record from that table.
                        dta.Fill(GetRecord, "iPurchaseOrder")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetRecord: Error retrieving " _
                 & "data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
