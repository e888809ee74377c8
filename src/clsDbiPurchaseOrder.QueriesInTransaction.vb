' Runs read-only SELECTs against the iPurchaseOrder table inside a caller-supplied connection and
' transaction, and returns the rows either as a clsDtiPurchaseOrder data table or as a
' clsDsiPurchaseOrder data set. Every query selects the same fifteen columns, then narrows the
' rows in one of three ways: no filter, a single PurchaseOrderID, or a WHERE clause built from the
' names of the SqlParameters passed in. Parameter names and sort expressions are spliced into the
' SQL text, so each method passes them through IsSafeSqlText before the command runs. The Like
' variants compare string values with LIKE and all other values with equality, while the plain
' parameter variants always use equality. Any failure except a thread abort comes back as an
' ApplicationException that wraps the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrder

#Region " SQL Text Checks "

    ''' <summary>
    ''' Checks that a piece of SQL text holds only letters, digits, underscores and the given extra characters.
    ''' </summary>
    ''' <param name="strText">Text to check.</param>
    ''' <param name="strExtraChars">Further characters that are allowed.</param>
    ''' <returns>True if the text is safe to place in a statement.</returns>
    Private Shared Function IsSafeSqlText(ByVal strText As String, ByVal strExtraChars As String) As Boolean
        ' Nothing counts as passing, so callers that splice the result into SQL receive no error
        ' for a missing sort expression or name.
        If strText Is Nothing Then Return True
        For Each chrCurrent As Char In strText
            ' Char.IsLetterOrDigit accepts Unicode letters and digits, not only ASCII ones. For
            ' example, with extra characters " ,.[]" the text "PurchaseOrderNo DESC,
            ' [PurchaseOrderID]" passes, but "PurchaseOrderNo;" fails at the semicolon.
            ' strExtraChars must not be Nothing, because IndexOf is called on it for every
            ' character that is not a letter, digit or underscore.
            If Not (Char.IsLetterOrDigit(chrCurrent) OrElse chrCurrent = "_"c OrElse strExtraChars.IndexOf(chrCurrent) >= 0) Then Return False
        Next
        ' An empty string also reaches this line, because the loop never runs.
        Return True
    End Function

#End Region

#Region " DataTable Retrieval "

#Region " Get All "

#Region " Parameterless "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the <see cref="clsEnhPurchaseOrder">clsEnhPurchaseOrder</see>s matching the given parameters.
    ''' </summary>
    ''' <param name="scConnection">Connection to the database.</param>
    ''' <param name="stTransaction">A SQL transaction.</param>
    ''' <param name="aspParams">Column filters; string values are matched with LIKE.</param>
    ''' <returns>A filled <see cref="clsDtiPurchaseOrder">clsDtiPurchaseOrder</see>.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiPurchaseOrder
        ' Builds a SELECT over the whole table, adds one WHERE condition per parameter using the
        ' parameter's name as the column name, and then fills a new typed table. Callers pass
        ' column filters as parameters named after columns, such as "@PurchaseOrderNo".
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            ' The column list is the same in every method of this class part, and Fill matches
            ' result columns to the typed table's columns by name. A change here therefore has to
            ' be repeated in all the other queries and kept in step with the typed table and data
            ' set.
            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            ' With an empty ParamArray no condition is added and no WHERE is appended, so the
            ' query returns every row in the table.
            For Each spParam As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so the '@' prefix is required
                ' both to strip it off and to refer to the parameter inside the statement.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The part after '@' may hold only letters, digits and underscores. It goes
                ' directly into the SQL as a bracketed column name, so "@PurchaseOrderNo" passes,
                ' while "@Purchase Order" or "@@x" fails. Because no further '@' can remain after
                ' this check, Trim("@"c) below gives the same text as Substring(1).
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                ' String values become LIKE comparisons, and the caller must put any % or _
                ' wildcards into the value itself. Values of any other type, including Nothing and
                ' DBNull, become equality comparisons.
                If TypeOf spParam.Value Is String Then
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' For example, @PurchaseOrderNo = "PO1%" and @PurchaseOrderIsClosed = False produce "
            ' WHERE [PurchaseOrderNo] LIKE @PurchaseOrderNo AND [PurchaseOrderIsClosed] =
            ' @PurchaseOrderIsClosed". All conditions must hold, because they are joined with AND,
            ' in the same order as the parameters.
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached to this command. ADO.NET
                ' allows a parameter to belong to only one parameter collection, so passing the
                ' same parameter objects to a second call raises an error, which the catch below
                ' wraps.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLike = New clsDtiPurchaseOrder()
                    ' The function's return variable is created before Fill runs. If Fill throws,
                    ' the catch rethrows, so a partly filled table never reaches the caller. Fill
                    ' uses the command's connection and transaction; when a transaction is given,
                    ' that connection must already be open.
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so callers see the abort itself rather than a
            ' wrapped ApplicationException.
            Throw
        Catch exCurrent As Exception
            ' Every other exception is wrapped here with the original kept as InnerException. This
            ' includes the ApplicationExceptions thrown above for bad parameter names, so callers
            ' receive them one level deeper.
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as GetDataTableLike, with LIKE for string values and equality for
    ''' everything else, and then appends an ORDER BY built from strOrderBy. The sort text is
    ''' spliced into the statement unchanged, so it must use column names from the select list, for
    ''' example "[PurchaseOrderDateRequired] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiPurchaseOrder
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")
            ' The sort text may also contain spaces, commas, dots and square brackets, which is
            ' enough for several bracketed columns with ASC or DESC. It is checked only after the
            ' WHERE clause has been built, but always before the command is created. A Nothing or
            ' empty value passes the check.
            If Not IsSafeSqlText(strOrderBy, " ,.[]") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' For example, strOrderBy "PurchaseOrderNo DESC" with one string filter gives "...
            ' WHERE [PurchaseOrderNo] LIKE @PurchaseOrderNo ORDER BY PurchaseOrderNo DESC".
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLikeSort = New clsDtiPurchaseOrder()
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

#End Region

#Region " With Parameters "

    ''' <summary>
    ''' Gets all records related to <paramref name="lngPurchaseOrderID">Purchase Order ID</paramref>.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection.</param>
    ''' <param name="stTransaction">SQL Transaction.</param>
    ''' <param name="lngPurchaseOrderID">Purchase Order ID.</param>
    ''' <returns>Filled DataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPurchaseOrderID As Long) As clsDtiPurchaseOrder
        ' Fetches the row or rows whose PurchaseOrderID equals the given value. No match gives an
        ' empty table rather than Nothing or an error.
        Try
            Dim strSql As String

            strSql = _
                "SELECT " & _
                  "[PurchaseOrderID], " & _
                  "[PurchaseOrderNo], " & _
                  "[PurchaseOrderDateRequired], " & _
                  "[PurchaseOrderIsClosed], " & _
                  "[PurchaseOrderNote], " & _
                  "[PurchaseOrderDatePlaced], " & _
                  "[PurchaseOrderStatus], " & _
                  "[iSupplierCompanyID], " & _
                  "[PurchaseOrderRequisitioner], " & _
                  "[PurchaseOrderConfirmingTo], " & _
                  "[PurchaseOrderShipTo], " & _
                  "[PurchaseOrderShipvia], " & _
                  "[PurchaseOrderSupplierName], " & _
                  "[PurchaseOrderSupplierEmail], " & _
                  "[PurchaseOrderModified] " & _
                "FROM [iPurchaseOrder] " & _
                "WHERE [PurchaseOrderID] = @PurchaseOrderID"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long value, which maps to bigint. The
                ' ID is sent as a parameter, so it needs no text check.
                scCommand.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtiPurchaseOrder
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data " & _
                "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function
    ''' <summary>
    ''' Gets the dataTable of <see cref="clsEnhPurchaseOrder">clsEnhPurchaseOrder</see>s.
    ''' </summary>
    ''' <param name="strOrderBy">Field(s) to sort by.</param>
    ''' <param name="scConnection">Connection to the database.</param>
    ''' <param name="stTransaction">A SQL transaction.</param>
    ''' <param name="lngPurchaseOrderID">The ID field for the records to retrieve.</param>
    ''' <returns>A filled <see cref="clsDtiPurchaseOrder">clsDtiPurchaseOrder</see>.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPurchaseOrderID As Long) As clsDtiPurchaseOrder
        ' Same query as GetDataTable for one PurchaseOrderID, with an ORDER BY built from
        ' strOrderBy added to the end.
        Try
            Dim strSql As String

            ' Here the sort text is checked before any SQL is built, so an invalid expression
            ' fails without a command being created. The ApplicationException is still wrapped by
            ' the catch below.
            If Not IsSafeSqlText(strOrderBy, " ,.[]") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder] " & _
             "WHERE [PurchaseOrderID] = @PurchaseOrderID" & _
             " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtiPurchaseOrder()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

#End Region

#End Region

#End Region

#Region " DataSet Retrieval "

#Region " Get All "

#Region " Parameterless "

    ''' <summary>
    ''' Returns every row of the table in a new typed data set. A call with only a connection and a
    ''' transaction resolves to this overload, not the ParamArray one, because Visual Basic prefers
    ''' the candidate that does not need an empty ParamArray.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiPurchaseOrder
        Try
            Dim strSql As String

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPurchaseOrder()
                    ' The rows go into the data set table named "iPurchaseOrder". Fill uses an
                    ' existing table with that name in the data set, or adds one if none exists.
                    sdaAdapter.Fill(GetDataSet, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function
    ''' <summary>
    ''' Returns all rows ordered by strOrderBy. A call with a sort expression, a connection and a
    ''' transaction picks this overload over the ParamArray GetDataSetSort for the same reason given
    ''' for GetDataSet.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiPurchaseOrder
        Try
            Dim strSql As String

            ' Uses the same allowed characters as the other sort checks: letters, digits,
            ' underscore, space, comma, dot and square brackets.
            If Not IsSafeSqlText(strOrderBy, " ,.[]") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]" & _
             " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsiPurchaseOrder()
                    sdaAdapter.Fill(GetDataSetSort, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

#End Region

#Region " With Parameters "

    ''' <summary>
    ''' Builds a WHERE clause from the parameter names just as the Like methods do, but every
    ''' condition uses equality, even for string values. Called with no parameters, it returns all
    ''' rows, though such a call binds to the parameterless overload instead.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiPurchaseOrder
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                ' Because equality is used here, "PO1%" matches only a value that is literally
                ' "PO1%", and the % is not treated as a wildcard as it would be in GetDataSetLike.
                asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPurchaseOrder()
                    sdaAdapter.Fill(GetDataSet, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function
    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetDataSet with the ORDER BY handling of
    ''' GetDataSetSort. Parameter names are checked inside the loop, and the sort text is checked
    ''' after the WHERE clause is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiPurchaseOrder
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")
            ' Every parameter name has passed its check before the sort expression is checked, so
            ' a bad parameter name is reported first.
            If Not IsSafeSqlText(strOrderBy, " ,.[]") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsiPurchaseOrder()
                    sdaAdapter.Fill(GetDataSetSort, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

    ''' <summary>
    ''' Data-set version of GetDataTableLike: string values are matched with LIKE, other values with
    ''' equality, and the rows go into the "iPurchaseOrder" table of a new clsDsiPurchaseOrder.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiPurchaseOrder
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The parameters must name columns of iPurchaseOrder. An unknown column name passes
            ' the character check and is only rejected by the database when the command runs, and
            ' that error is wrapped by the catch below.
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsiPurchaseOrder()
                    sdaAdapter.Fill(GetDataSetLike, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function
    ''' <summary>
    ''' Data-set version of GetDataTableLikeSort: LIKE for string values, equality for all other
    ''' values, and then ORDER BY strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiPurchaseOrder
        Try
            Dim strSql As String
            Dim asiColumns As New Generic.List(Of String)

            strSql = _
             "SELECT " & _
              "[PurchaseOrderID], " & _
              "[PurchaseOrderNo], " & _
              "[PurchaseOrderDateRequired], " & _
              "[PurchaseOrderIsClosed], " & _
              "[PurchaseOrderNote], " & _
              "[PurchaseOrderDatePlaced], " & _
              "[PurchaseOrderStatus], " & _
              "[iSupplierCompanyID], " & _
              "[PurchaseOrderRequisitioner], " & _
              "[PurchaseOrderConfirmingTo], " & _
              "[PurchaseOrderShipTo], " & _
              "[PurchaseOrderShipvia], " & _
              "[PurchaseOrderSupplierName], " & _
              "[PurchaseOrderSupplierEmail], " & _
              "[PurchaseOrderModified] " & _
             "FROM [iPurchaseOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not IsSafeSqlText(spParam.ParameterName.Substring(1), "") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asiColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If asiColumns.Count > 0 Then strSql &= " WHERE " & Join(asiColumns.ToArray, " AND ")
            ' As in the other Like variant with sorting, the sort text is checked after the WHERE
            ' clause is built but before the command is created.
            If Not IsSafeSqlText(strOrderBy, " ,.[]") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsiPurchaseOrder()
                    sdaAdapter.Fill(GetDataSetLikeSort, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
             "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

    ''' <summary>
    ''' Gets all records related to <paramref name="lngPurchaseOrderID">Purchase Order ID</paramref>.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection.</param>
    ''' <param name="stTransaction">SQL Transaction.</param>
    ''' <param name="lngPurchaseOrderID">Purchase Order ID.</param>
    ''' <returns>Filled DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder
        ' Fills a new data set with the rows whose PurchaseOrderID equals the given value. A Long
        ' third argument selects this overload over the ParamArray one, because a Long cannot
        ' convert to SqlParameter; a call such as GetDataSet(scConnection, stTransaction, 5L)
        ' lands here.
        Try
            Dim strSql As String

            strSql = _
                "SELECT " & _
                  "[PurchaseOrderID], " & _
                  "[PurchaseOrderNo], " & _
                  "[PurchaseOrderDateRequired], " & _
                  "[PurchaseOrderIsClosed], " & _
                  "[PurchaseOrderNote], " & _
                  "[PurchaseOrderDatePlaced], " & _
                  "[PurchaseOrderStatus], " & _
                  "[iSupplierCompanyID], " & _
                  "[PurchaseOrderRequisitioner], " & _
                  "[PurchaseOrderConfirmingTo], " & _
                  "[PurchaseOrderShipTo], " & _
                  "[PurchaseOrderShipvia], " & _
                  "[PurchaseOrderSupplierName], " & _
                  "[PurchaseOrderSupplierEmail], " & _
                  "[PurchaseOrderModified] " & _
                "FROM [iPurchaseOrder] " & _
                "WHERE [PurchaseOrderID] = @PurchaseOrderID"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' As in GetDataTable, the ID is bound as a bigint parameter. If no row matches,
                ' the "iPurchaseOrder" table in the returned data set is simply empty.
                scCommand.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPurchaseOrder
                    sdaAdapter.Fill(GetDataSet, "iPurchaseOrder")
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exCurrent As Exception
            ' The message names GetDataSet, so an error from any of this class part's data-set
            ' methods reads the same apart from the inner exception text.
            Throw New ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data " & _
                "from table ""iPurchaseOrder"": " & exCurrent.Message, exCurrent)
        End Try
    End Function

#End Region

#End Region

#End Region

End Class
