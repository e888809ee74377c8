' Reads rows from the iPurchaseOrder table into either a clsDtiPurchaseOrder table or a
' clsDsiPurchaseOrder set, over a SqlConnection the caller supplies. Each shared method builds the
' same fifteen-column SELECT, optionally narrows it with a WHERE clause, appends an ORDER BY
' produced by BuildOrderBy when a sort is asked for, then runs the text through a SqlDataAdapter.
' The WHERE clause comes either from a purchase order ID or from the names of caller-supplied
' SqlParameters, whose values travel only as parameters. Sort columns are checked against the
' read-only astrSortColumns list, the only shared state. Failures other than thread aborts reach
' the caller as an ApplicationException wrapping the original.
Imports System.Data.SqlClient

Partial Friend Class clsDbiPurchaseOrder

#Region " Fill Methods "
#Region " DataTable "

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String

            ' Holds one condition per parameter, in argument order. The conditions are joined with
            ' AND, so a row must satisfy every one of them to be returned.
            Dim lstWhereClauses As New List(Of String)

            ' Every method here uses this same column list, and astrSortColumns repeats it. Any
            ' change to the table's columns must be made in each copy.
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' A parameter's name, minus its '@', is taken as the column to filter on, so names
            ' must match iPurchaseOrder column names. The value itself is never placed in the SQL
            ' text.
            For Each spParam As SqlParameter In aspParams
                ' This check runs inside the Try, so the caller receives it wrapped by the general
                ' Catch below, with the "Error retrieving data" prefix in front of this message.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Only a String value switches to LIKE. A caller wanting a partial match must put
                ' SQL wildcards (% or _) in the value; a string without wildcards matches much as
                ' equality would.
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) removes '@' from both ends of the name, so "@PurchaseOrderNo"
                    ' becomes column [PurchaseOrderNo]. The name itself stays as the placeholder
                    ' on the right-hand side.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, such as Long IDs, Booleans or dates, are compared with
                    ' equality.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With an empty parameter array no WHERE is added, and every row in the table is
            ' returned, still sorted.
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            '------------------------------------

            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' The command runs on the caller's connection. SqlDataAdapter.Fill opens that
            ' connection if it is closed and closes it again afterwards; a connection that is
            ' already open is left open.
            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                ' The caller's own SqlParameter objects are attached to this command, so their
                ' names must match the placeholders written into the WHERE text above.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiPurchaseOrder As New clsDtiPurchaseOrder
                    ' Fill adds the result rows to the new table. When nothing matches, the table
                    ' comes back empty rather than Nothing.
                    adpSelect.Fill(dtiPurchaseOrder)
                    Return dtiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped into an
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the table-name prefix, including the '@' check
            ' and BuildOrderBy's validation errors. The original exception stays available as
            ' InnerException.
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows whose PurchaseOrderID equals the given value, or an empty table when there
    ''' are none. No sort is applied, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderID As Long) As clsDtiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            ' The ID is referenced through a placeholder, so the number is never formatted into
            ' the SQL text.
            strSQLSelect &= " WHERE [PurchaseOrderID] = @PurchaseOrderID"
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so the ID is sent as a
                ' bigint parameter rather than as text.
                cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiPurchaseOrder As New clsDtiPurchaseOrder
                    adpSelect.Fill(dtiPurchaseOrder)
                    Return dtiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs the same ID lookup as GetDataTable, with the matching rows ordered by the validated
    ''' strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderID As Long) As clsDtiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            strSQLSelect &= " WHERE [PurchaseOrderID] = @PurchaseOrderID"
            ' ORDER BY must follow the WHERE clause. BuildOrderBy throws on an empty or unknown
            ' sort, and that error reaches the caller wrapped by the Catch below.
            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiPurchaseOrder As New clsDtiPurchaseOrder
                    adpSelect.Fill(dtiPurchaseOrder)
                    Return dtiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataTable: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

#End Region ' DataTable
#Region " DataSet "

    ''' <summary>
    ''' Loads every row of iPurchaseOrder into a new set, unfiltered and unsorted.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    ' Rows go into the set's table named "iPurchaseOrder", which Fill creates if
                    ' the set has no table of that name. Callers find the rows under this name.
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs the same full-table read as GetDataSet, ordered by the validated strOrderBy. A null
    ''' or blank sort is rejected by BuildOrderBy rather than ignored.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match counterpart of GetDataSetLike: every parameter, string or not, becomes an
    ''' equality test. A string containing % is therefore compared literally rather than as a
    ''' pattern.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String

            Dim lstWhereClauses As New List(Of String)

            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Unlike the Like variants, there is no type test here. A parameter named
                ' "@PurchaseOrderStatus" always yields [PurchaseOrderStatus] =
                ' @PurchaseOrderStatus.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter array leaves the query unfiltered, so the whole table is
            ' returned.
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                ' Parameter objects are attached after the text is built. Their order need not
                ' match the WHERE order, because SqlClient binds parameters by name.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the equality filter of the ParamArray GetDataSet, plus the validated sort appended
    ''' after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String

            Dim lstWhereClauses As New List(Of String)

            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            '------------------------------------

            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the LIKE-for-strings filter of GetDataTableLikeSort, but returns a set and adds no
    ''' ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String

            Dim lstWhereClauses As New List(Of String)

            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Follows the same rule as the table version: a String value becomes a LIKE
                ' pattern, and anything else becomes an equality test.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filter with the validated sort and returns a set. The sort is
    ''' appended only after the WHERE text is complete.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String

            Dim lstWhereClauses As New List(Of String)

            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            '------------------------------------

            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Set-returning version of the ID lookup; the caller reads the matching rows from the
    ''' "iPurchaseOrder" table of the returned set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            strSQLSelect &= " WHERE [PurchaseOrderID] = @PurchaseOrderID"
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs the ID lookup into a set, with the matching rows ordered by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            strSQLSelect &= " WHERE [PurchaseOrderID] = @PurchaseOrderID"
            strSQLSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetDataSet: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

#End Region ' DataSet
#Region " Load Record "

    ''' <summary>
    ''' Runs the same ID query as GetDataSet(scConnection, lngPurchaseOrderID) and returns a set.
    ''' When nothing matches, the set's table holds no rows, so callers must check the row count.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderID As Long) As clsDsiPurchaseOrder
        Try
            '------------------------------------
            ' Setup the command text
            '------------------------------------
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [PurchaseOrderID], [PurchaseOrderNo], [PurchaseOrderDateRequired], [PurchaseOrderIsClosed], [PurchaseOrderNote], [PurchaseOrderDatePlaced], [PurchaseOrderStatus], [iSupplierCompanyID], [PurchaseOrderRequisitioner], [PurchaseOrderConfirmingTo], [PurchaseOrderShipTo], [PurchaseOrderShipvia], [PurchaseOrderSupplierName], [PurchaseOrderSupplierEmail], [PurchaseOrderModified] FROM [iPurchaseOrder]"
            strSQLSelect &= " WHERE [PurchaseOrderID] = @PurchaseOrderID"
            '------------------------------------

            Using cmdSelect As New SqlCommand(strSQLSelect, scConnection)
                cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", lngPurchaseOrderID)
                Using adpSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiPurchaseOrder As New clsDsiPurchaseOrder
                    adpSelect.Fill(dsiPurchaseOrder, "iPurchaseOrder")
                    Return dsiPurchaseOrder
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPurchaseOrder.GetRecord: Error retrieving data from table ""iPurchaseOrder"": " & ex.Message, ex)
        End Try
    End Function

#End Region ' Load Record

    ''' <summary>
    ''' Whitelist of the column names BuildOrderBy accepts, the same fifteen columns the SELECT
    ''' lists return. A column added to the SELECT cannot be sorted on until it is added here too,
    ''' and these entries supply the casing written into the SQL.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"PurchaseOrderID", "PurchaseOrderNo", "PurchaseOrderDateRequired", "PurchaseOrderIsClosed", "PurchaseOrderNote", "PurchaseOrderDatePlaced", "PurchaseOrderStatus", "iSupplierCompanyID", "PurchaseOrderRequisitioner", "PurchaseOrderConfirmingTo", "PurchaseOrderShipTo", "PurchaseOrderShipvia", "PurchaseOrderSupplierName", "PurchaseOrderSupplierEmail", "PurchaseOrderModified"}

    ''' <summary>
    ''' Turns a comma-separated sort text into an ORDER BY list that holds only whitelisted column
    ''' names and the keywords ASC or DESC, and throws on anything else. Example:
    ''' "iPurchaseOrder.purchaseorderno desc, [PurchaseOrderID]" becomes "[PurchaseOrderNo] DESC,
    ''' [PurchaseOrderID]".
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)
        ' Nothing is treated as an empty string, which splits into one empty term and fails the
        ' part-count check below. A sort is therefore always required, and a trailing comma
        ' likewise fails.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Each term is split on spaces and tabs with empty entries dropped, so
            ' "PurchaseOrderNo   DESC" gives two parts. A term with three parts is rejected.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' Strips a leading table qualifier, bracketed or not, ignoring case. Both prefixes are
            ' checked in turn, so "iPurchaseOrder.PurchaseOrderNo" becomes "PurchaseOrderNo".
            For Each strPrefix As String In New String() {"[iPurchaseOrder].", "iPurchaseOrder."}
                If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring(strPrefix.Length)
            Next
            ' Removes one pair of enclosing brackets. The length test leaves "[]" alone, so
            ' "[PurchaseOrderID]" becomes "PurchaseOrderID" while "[]" later fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)

            ' Looks the column up in the whitelist, ignoring case. The matched entry, not the
            ' caller's text, goes into the SQL, so "purchaseorderno" is written as
            ' [PurchaseOrderNo].
            Dim strMatch As String = Array.Find(astrSortColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            ' The message quotes the term as the caller wrote it, prefix and brackets included.
            If strMatch Is Nothing Then _
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))

            Dim strTermSQL As String = "[" & strMatch & "]"
            ' A one-part term gets no direction keyword, so the server sorts that column in its
            ' default ascending order.
            If astrParts.Length = 2 Then
                ' The direction is compared case-insensitively and written in upper case, so
                ' "desc" becomes "DESC". Any other word, such as "DOWN", throws.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                strTermSQL &= " " & strDirection
            End If
            lstTerms.Add(strTermSQL)
        Next
        ' Terms keep the caller's order, so the first listed column is the primary sort key.
        Return Join(lstTerms.ToArray, ", ")
    End Function

#End Region ' Fill Methods

End Class
