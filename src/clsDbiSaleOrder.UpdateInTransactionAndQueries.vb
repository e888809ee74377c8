Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiSaleOrder
    Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, _
    lngSaleOrderID As Long, ParamArray aspParams() As SqlParameter)
        Dim strSql As String
        Dim lstSets As New List(Of String)

        Try
            'Build a list of SQL set phrases.
            For Each spmTemp As SqlParameter In aspParams
                ' Names without "@" are refused before any SQL is built, because the column name
                ' is derived by stripping that prefix.
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                ' TrimStart removes only the leading "@", which leaves the column name. The rest
                ' of the parameter name must therefore match a column of iSaleOrder.
                lstSets.Add("[" & spmTemp.ParameterName.TrimStart("@"c) & "] = " & _
                    spmTemp.ParameterName)
            Next

            'Build the SQL string.
            'LIVE
            strSql = "UPDATE [iSaleOrder] SET " & _
                String.Join(", ", lstSets.ToArray) & _
                " WHERE [SaleOrderID] = @SaleOrderID"

            'Create a command object.
            Using scmTemp As New SqlCommand(strSql, scConnection, stTransaction)
                'Fill the parameters.
                scmTemp.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                ' Callers must not pass "@SaleOrderID" themselves, because it is added just above
                ' and a second parameter of that name is refused. A parameter object can belong to
                ' only one parameter collection, so each call needs SqlParameter instances not
                ' held by another command.
                scmTemp.Parameters.AddRange(aspParams)

                'Execute the command.
                scmTemp.ExecuteNonQuery()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort is not turned into an ApplicationException by
            ' the handler below.
            Throw
        Catch exError As Exception
            ' Wraps every other failure, including the missing "@" check above. The original is
            ' kept as InnerException, so the database error stays available.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record " & _
                "in table ""iSaleOrder"": " & exError.Message, exError)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the table is empty. The query has no ORDER BY, so which row the server
    ''' returns first is not fixed.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriSaleOrder
        'This function retrieves the first row in the table.
        Dim strSql As String
        Dim drResult As clsDriSaleOrder = Nothing

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        Using dtiTemp As New clsDtiSaleOrder
                            'Retrieve the results from the database.
                            sdaTemp.Fill(dtiTemp)

                            'Return the first row.
                            If dtiTemp.Rows.Count > 0 Then
                                drResult = dtiTemp.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataRow.
        Return drResult
    End Function

    Friend Shared Function GetDataRow(ParamArray aspParams() As SqlParameter) As clsDriSaleOrder
        'This function retrieves the first row in the table subject to the specified filter 
        'criterion.
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim drResult As clsDriSaleOrder = Nothing

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                ' Trim strips "@" from the name to give the column. The filters are joined with
                ' AND, so a row must match every parameter. For example, @iCustomerCompanyID and
                ' @SaleOrderIsClosed give "WHERE [iCustomerCompanyID] = @iCustomerCompanyID AND
                ' [SaleOrderIsClosed] = @SaleOrderIsClosed".
                lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                    spmTemp.ParameterName)
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                ' With no parameters there is no WHERE clause, and the query covers the whole
                ' table.
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        Using dtiTemp As New clsDtiSaleOrder
                            'Retrieve the results from the database.
                            sdaTemp.Fill(dtiTemp)

                            'Return the first row.
                            If dtiTemp.Rows.Count > 0 Then
                                drResult = dtiTemp.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataRow.
        Return drResult
    End Function

    ''' <summary>
    ''' Returns the first row that matches, with the LIKE rule below for string values, or Nothing
    ''' when none match. As in the parameterless overload, no ORDER BY fixes which match comes
    ''' first.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDriSaleOrder
        'This function retrieves the first row in the table subject to the specified filter 
        'criterion using LIKE for strings.
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim drResult As clsDriSaleOrder = Nothing

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                ' Only values typed as String use LIKE, so "%" and "_" inside them act as
                ' wildcards; a string without wildcards matches as equality would. For example,
                ' "SO-1%" on @SaleOrderNo gives "[SaleOrderNo] LIKE @SaleOrderNo" and matches
                ' every number starting with "SO-1". Numbers, flags and Date values still use "=".
                If TypeOf spmTemp.Value Is String Then
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] LIKE " & _
                        spmTemp.ParameterName)
                Else
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                        spmTemp.ParameterName)
                End If
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        Using dtiTemp As New clsDtiSaleOrder
                            'Retrieve the results from the database.
                            sdaTemp.Fill(dtiTemp)

                            'Return the first row.
                            If dtiTemp.Rows.Count > 0 Then
                                drResult = dtiTemp.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataRow.
        Return drResult
    End Function

    ''' <summary>
    ''' Returns the row whose SaleOrderID equals the argument, or Nothing when no such row exists.
    ''' </summary>
    Friend Shared Function GetDataRow(lngSaleOrderID As Long) As clsDriSaleOrder
        'This function retrieves a row from the table.
        Dim strSql As String
        Dim drResult As clsDriSaleOrder = Nothing

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] WHERE [SaleOrderID] = @SaleOrderID"

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        Using dtiTemp As New clsDtiSaleOrder
                            'Retrieve the results from the database.
                            sdaTemp.Fill(dtiTemp)

                            'Return the first row.
                            If dtiTemp.Rows.Count > 0 Then
                                drResult = dtiTemp.Rows(0)
                            End If
                        End Using
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataRow.
        Return drResult
    End Function

    ''' <summary>
    ''' Returns an empty table, never Nothing, when iSaleOrder has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiSaleOrder
        'This function retrieves all rows from the table.
        Dim strSql As String
        ' Assigned only inside the Try. Every failure path throws, so the Return below always sees
        ' a filled table.
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' Sorts the whole table. A list rejected by CheckedOrderBy fails before the connection is
    ''' opened.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiSaleOrder
        'This function retrieves all rows from the table in the specified order.
        Dim strSql As String
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder] ORDER BY " & CheckedOrderBy(strOrderBy)

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' Empty parameters return every row. Otherwise each parameter is matched with "=" and the
    ''' filters are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        'This function retrieves all rows from the table subject to the specified filter criteria.
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                    spmTemp.ParameterName)
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' The ORDER BY is appended after any WHERE clause, as SQL requires. The sort list is checked
    ''' before any connection is opened.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, _
    ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        'This function retrieves all rows from the table subject to the specified filter criteria.
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                    spmTemp.ParameterName)
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Sort
            strSql = strSql & " ORDER BY " & CheckedOrderBy(strOrderBy)

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' Returns every row that matches, with the LIKE rule below for string values. Empty parameters
    ''' return the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) _
    As clsDtiSaleOrder
        'This function retrieves all rows from the table subject to the specified filter criteria 
        'using 'like' on fields that are string (including date fields).
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                ' A date is compared with LIKE only when it is passed as a String; passed as a
                ' Date it is matched with "=".
                If TypeOf spmTemp.Value Is String Then
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] LIKE " & _
                        spmTemp.ParameterName)
                Else
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                        spmTemp.ParameterName)
                End If
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' Applies the LIKE rule of GetDataTableLike and then the checked sort, which is appended after
    ''' the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, _
    ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        'This function retrieves all rows from the table subject to the specified filter criteria 
        'using 'like' on fields that are string (including date fields).
        Dim lstFilters As New List(Of String)
        Dim strSql As String
        Dim dtiResult As clsDtiSaleOrder

        Try
            'LIVE
            strSql = "SELECT [SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive] FROM [iSaleOrder]"

            'Build a list of SQL filter phrases.
            For Each spmTemp As SqlParameter In aspParams
                If Not spmTemp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spmTemp.ParameterName)
                End If
                If TypeOf spmTemp.Value Is String Then
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] LIKE " & _
                        spmTemp.ParameterName)
                Else
                    lstFilters.Add("[" & spmTemp.ParameterName.Trim("@"c) & "] = " & _
                        spmTemp.ParameterName)
                End If
            Next

            'Add the WHERE clause to the SQL string.
            If lstFilters.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstFilters.ToArray, " AND ")
            End If

            'Sort
            strSql = strSql & " ORDER BY " & CheckedOrderBy(strOrderBy)

            'Create a connection object.
            Using scnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                'Open the connection.
                scnConnection.Open()

                'Create a command object.
                Using scmTemp As New SqlCommand(strSql, scnConnection)
                    'Fill the parameters.
                    scmTemp.Parameters.AddRange(aspParams)

                    'Create a data adapter.
                    Using sdaTemp As New SqlDataAdapter(scmTemp)
                        'Create a data table.
                        dtiResult = New clsDtiSaleOrder

                        'Retrieve the results from the database.
                        sdaTemp.Fill(dtiResult)
                    End Using
                End Using

                'Close the connection.
                scnConnection.Close()
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data " & _
                "from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        'Return the DataTable.
        Return dtiResult
    End Function

    ''' <summary>
    ''' Checks a caller-supplied ORDER BY list before it is pasted into the SQL text, because a sort
    ''' clause cannot be sent as a parameter. Each comma-separated part must be one column name. It
    ''' may carry one qualifier and a dot in front, and ASC or DESC after it, and brackets around
    ''' either name are accepted. "SaleOrderDate DESC, [SaleOrderNo]" passes. "SaleOrderNo + 1"
    ''' fails, and so does an empty string, since \w+ needs at least one word character. A null
    ''' argument raises in Split.
    ''' </summary>
    Private Shared Function CheckedOrderBy(strOrderBy As String) As String
        'Only allow column names, optionally qualified, each with an optional sort direction.
        For Each strPart As String In strOrderBy.Split(","c)
            ' The ^ and $ anchors make the pattern cover the whole part, so any extra text after a
            ' valid name fails the match. IgnoreCase lets "desc" and "Asc" through as well.
            If Not Regex.IsMatch(strPart, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", _
                RegexOptions.IgnoreCase) Then
                ' Reports the whole list rather than just the failing part. Every caller runs this
                ' inside its Try, so the message reaches the user wrapped in that caller's
                ' ApplicationException.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' Returns the input unchanged, so the text appended to the query is exactly the text that
        ' was checked.
        Return strOrderBy
    End Function
End Class
