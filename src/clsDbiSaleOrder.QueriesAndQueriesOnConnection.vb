' Reads rows from the iSaleOrder table through ADO.NET SqlClient and returns them as a dataset, a
' table, or a single row, always selecting the same eight columns. Each method builds its SELECT
' text, adds an optional WHERE and ORDER BY, wraps the command in a SqlDataAdapter, and fills a
' new container. Only GetRecordLike opens its own connection from
' ApplicationVariables.gConnectionString; every other method runs on the SqlConnection the caller
' passes in. The ParamArray overloads derive the WHERE clause from the parameter names, so each
' name after its '@' must be a real column of iSaleOrder. Any failure other than a thread abort is
' rethrown as an ApplicationException that wraps the original exception.
Imports System.Data.SqlClient
Imports System.Threading


Partial Friend NotInheritable Class clsDbiSaleOrder

#Region " Data retrieval methods "

    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiSaleOrder
        Dim dsiSaleOrder As clsDsiSaleOrder
        Try
            ' Holds one condition per parameter. With no parameters the list stays empty, no WHERE
            ' is added, and the whole table is read.
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                ' The name serves both as the SQL placeholder and, with '@' trimmed, as the column
                ' name. A name without '@' stops here, and the outer Catch wraps this
                ' ApplicationException in a second one.
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                ' Only String values get LIKE, so the caller controls wildcards such as % and _
                ' inside the value. A Nothing value is not a String and falls to the "=" branch.
                If TypeOf oscParameter.Value Is String Then
                    ' Trim("@"c) strips every leading and trailing '@'. The remaining text goes
                    ' into the SQL between brackets as the column name, so it must name an
                    ' existing column.
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] LIKE " & oscParameter.ParameterName)
                Else
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
                End If
            Next oscParameter
            ' Conditions are joined with AND, so a row must satisfy all of them. Two parameters
            ' give "WHERE [A] = @A AND [B] LIKE @B".
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            ' The connection is created and disposed within this call, so callers need no
            ' connection of their own.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scQuery As New SqlCommand(strCommand, scConnection)
                    ' The caller's SqlParameter objects are attached directly to this command. A
                    ' SqlParameter can sit in only one command's collection at a time, so each
                    ' call needs its own parameter instances.
                    scQuery.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scQuery)
                        dsiSaleOrder = New clsDsiSaleOrder
                        ' The dataset is created just before Fill. If the query fails, no partly
                        ' built dataset is returned, because control leaves through the Catch.
                        sdaAdapter.Fill(dsiSaleOrder, "iSaleOrder")
                    End Using 'sdaAdapter
                End Using 'scQuery
                ' The explicit Close precedes disposal by the Using block. Both end the
                ' connection's use here.
                scConnection.Close()
            End Using 'scConnection
        Catch odexException As ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not hidden inside an
            ' ApplicationException.
            Throw
        Catch odexException As Exception
            ' Wraps all other errors, including the missing-'@' check above. The original
            ' exception is kept as InnerException, and its message is appended.
            Throw New ApplicationException("clsDbiSaleOrder.GetRecord: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dsiSaleOrder
    End Function
    
    ''' <summary>
    ''' Reads the whole table on the caller's connection and returns only the first row, or Nothing
    ''' when the table is empty. SqlDataAdapter.Fill opens a closed connection and closes it again,
    ''' so the connection may be passed open or closed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriSaleOrder
        Dim driSaleOrder As clsDriSaleOrder = Nothing
        Try
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Using scQuery As New SqlCommand(strCommand, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    Using dtiSaleOrder As New clsDtiSaleOrder
                        sdaAdapter.Fill(dtiSaleOrder)
                        ' There is no ORDER BY, so "first" is whichever row the server returns
                        ' first. The cast relies on clsDtiSaleOrder producing clsDriSaleOrder
                        ' rows.
                        If dtiSaleOrder.Rows.Count > 0 Then driSaleOrder = CType(dtiSaleOrder.Rows(0), clsDriSaleOrder)
                    End Using 'dtiSaleOrder
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        ' Nothing means no row was found. Exceptions never reach this line.
        Return driSaleOrder
    End Function

    ''' <summary>
    ''' Like the overload above, but it filters with exact "=" matches on every parameter and then
    ''' returns the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriSaleOrder
        Dim driSaleOrder As clsDriSaleOrder = Nothing
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                ' Unlike the Like variants, String values are also compared with "=". A value such
                ' as "SO-1%" therefore matches only that literal text.
                slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
            Next oscParameter
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            Using scQuery As New SqlCommand(strCommand, scConnection)
                ' The parameters are attached after the SQL text is finished. Their names must
                ' equal the placeholders written into the WHERE clause above.
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    Using dtiSaleOrder As New clsDtiSaleOrder
                        sdaAdapter.Fill(dtiSaleOrder)
                        ' When several rows match, the rest are read but discarded. Only Rows(0)
                        ' is returned.
                        If dtiSaleOrder.Rows.Count > 0 Then driSaleOrder = CType(dtiSaleOrder.Rows(0), clsDriSaleOrder)
                    End Using 'dtiSaleOrder
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return driSaleOrder
    End Function

    ''' <summary>
    ''' Same single-row lookup on the caller's connection, but String parameters use LIKE and all
    ''' others use "=". Returns the first match or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriSaleOrder
        Dim driSaleOrder As clsDriSaleOrder = Nothing
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                ' This choice matches GetRecordLike. With @SaleOrderNo = "SO%", any order number
                ' starting with SO qualifies.
                If TypeOf oscParameter.Value Is String Then
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] LIKE " & oscParameter.ParameterName)
                Else
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
                End If
            Next oscParameter
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            Using scQuery As New SqlCommand(strCommand, scConnection)
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    Using dtiSaleOrder As New clsDtiSaleOrder
                        sdaAdapter.Fill(dtiSaleOrder)
                        ' With wildcard patterns several rows can match. Only the first one
                        ' returned by the server is kept.
                        If dtiSaleOrder.Rows.Count > 0 Then driSaleOrder = CType(dtiSaleOrder.Rows(0), clsDriSaleOrder)
                    End Using 'dtiSaleOrder
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            ' The message text uses the GetDataRow name, as the other single-row lookups do.
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return driSaleOrder
    End Function


    ''' <summary>
    ''' Looks up one row by SaleOrderID on the caller's connection. The filter is fixed in the SQL
    ''' text, so no name checking is needed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngSaleOrderID As Long) As clsDriSaleOrder
        Dim driSaleOrder As clsDriSaleOrder = Nothing
        Try
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                "FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID"

            Using scQuery As New SqlCommand(strCommand, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scQuery.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    Using dtiSaleOrder As New clsDtiSaleOrder
                        sdaAdapter.Fill(dtiSaleOrder)
                        ' If no row has this ID the result stays Nothing. If several share it,
                        ' only the first is returned.
                        If dtiSaleOrder.Rows.Count > 0 Then driSaleOrder = CType(dtiSaleOrder.Rows(0), clsDriSaleOrder)
                    End Using 'dtiSaleOrder
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return driSaleOrder
    End Function
    
    ''' <summary>
    ''' Returns every row of iSaleOrder in a new table, with no filter and no defined order.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Using scQuery As New SqlCommand(strCommand, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    ' The table is not inside a Using block because it is returned. The caller
                    ' owns it and decides when to dispose it.
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function

    ''' <summary>
    ''' Returns the whole table sorted by strOrderBy. That text is appended to the SQL as written,
    ''' for example "[SaleOrderDate] DESC, [SaleOrderNo]".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim strCommand As String = "SELECT " & _
                                "[SaleOrderID], " & _
                                "[SaleOrderNo], " & _
                                "[iCustomerCompanyID], " & _
                                "[SaleOrderDate], " & _
                                "[SaleOrderDeliveryNote], " & _
                                "[SaleOrderGeneralNote], " & _
                                "[SaleOrderIsClosed], " & _
                                "[SaleOrderIsInactive] " & _
                        "FROM [iSaleOrder] " & _
                            "ORDER BY " & strOrderBy
            Using scQuery As New SqlCommand(strCommand, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function


    ''' <summary>
    ''' Returns all rows whose columns equal the given parameter values, combined with AND. With no
    ''' parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                ' Every parameter becomes an exact "=" condition here, whatever the type of its
                ' value.
                slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
            Next oscParameter
            ' The WHERE clause is added only when at least one parameter was given, which prevents
            ' a dangling "WHERE".
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            Using scQuery As New SqlCommand(strCommand, scConnection)
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
            Next oscParameter
            ' The WHERE clause has to come before ORDER BY in the SQL text. That is why the sort
            ' is appended only after this line.
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            ' ORDER BY is appended even with no parameters, so strOrderBy must never be empty.
            strCommand += " ORDER BY " & strOrderBy
            Using scQuery As New SqlCommand(strCommand, scConnection)
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function

    ''' <summary>
    ''' Returns all matching rows in a new table, using LIKE for String values and "=" for others,
    ''' on the caller's connection.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                ' The LIKE/"=" choice is made per parameter. One call can therefore mix a pattern
                ' on a text column with an exact match on an ID or flag.
                If TypeOf oscParameter.Value Is String Then
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] LIKE " & oscParameter.ParameterName)
                Else
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
                End If
            Next oscParameter
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            Using scQuery As New SqlCommand(strCommand, scConnection)
                ' The parameter objects are tied to this command from here on. Later calls need
                ' new instances.
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function

    ''' <summary>
    ''' Combines the mixed LIKE/"=" filter with a sort. Both the WHERE and ORDER BY parts are built
    ''' in that fixed sequence.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim slstWhere As New List(Of String)
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
                                "FROM [iSaleOrder]"
            Dim oscParameter As SqlParameter
            For Each oscParameter In aspParams
                If Not oscParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oscParameter.ParameterName)
                End If
                If TypeOf oscParameter.Value Is String Then
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] LIKE " & oscParameter.ParameterName)
                Else
                    slstWhere.Add("[" & oscParameter.ParameterName.Trim("@"c) & "] = " & oscParameter.ParameterName)
                End If
            Next oscParameter
            If slstWhere.Count > 0 Then strCommand += " WHERE " & Join(slstWhere.ToArray(), " AND ")
            ' strOrderBy goes into the SQL text unchanged. Only the filter values are sent as
            ' parameters.
            strCommand += " ORDER BY " & strOrderBy
            Using scQuery As New SqlCommand(strCommand, scConnection)
                scQuery.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        Return dtiSaleOrder
    End Function

    ''' <summary>
    ''' Returns a table holding the rows whose SaleOrderID equals the argument. The table is empty
    ''' when there is no such order and is never Nothing on success.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngSaleOrderID As Long) As clsDtiSaleOrder
        Dim dtiSaleOrder As clsDtiSaleOrder
        Try
            Dim strCommand As String = "SELECT " & _
                        "[SaleOrderID], " & _
                        "[SaleOrderNo], " & _
                        "[iCustomerCompanyID], " & _
                        "[SaleOrderDate], " & _
                        "[SaleOrderDeliveryNote], " & _
                        "[SaleOrderGeneralNote], " & _
                        "[SaleOrderIsClosed], " & _
                        "[SaleOrderIsInactive] " & _
"FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID"

            Using scQuery As New SqlCommand(strCommand, scConnection)
                ' The name "@SaleOrderID" must match the placeholder in the WHERE text above.
                scQuery.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)
                Using sdaAdapter As New SqlDataAdapter(scQuery)
                    dtiSaleOrder = New clsDtiSaleOrder
                    sdaAdapter.Fill(dtiSaleOrder)
                End Using 'sdaAdapter
            End Using 'scQuery
        Catch odexException As ThreadAbortException
            Throw
        Catch odexException As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: Error retrieving data from table ""iSaleOrder"": " & odexException.Message, odexException)
        End Try
        ' The caller receives the filled table and owns it. It holds however many rows share this
        ' ID, which may be zero.
        Return dtiSaleOrder
    End Function
    
#End Region 'Data retrieval methods

End Class
