' Reads and writes purchase orders and their lines, sale orders and their lines, jobs, and the
' company and import lookups, each method a thin wrapper over one SQL statement or one clsDb*
' call. Reads go through QueryDataset or QueryScalar and return a DataSet, or a Long ID that is 0
' when no row matches; writes go through TryExecute for inline SQL or TryWrite around a clsDb*
' call, and give False after logging any error instead of throwing. Purchase order inserts and
' updates build their column list, placeholders and parameters from the one constant
' cstrPurchaseOrderColumns, so their thirteen-value arrays must follow its order. Two line queries
' rename table 0 before returning it, and the job search also filters on the advanced-search
' globals, so those must hold the wanted texts before JobGetDataset is called.
Partial Public Class clsDatabaseFunctions

#Region "Purchase Orders"

    ''' <summary>
    ''' The orders whose number starts with strPurchaseOrderNo (an empty text matches all), closed or
    ''' open as asked, by number.
    ''' </summary>
    Public Shared Function PurchaseOrderGetDataset(ByVal strPurchaseOrderNo As String, ByVal blnIsClosed As Boolean) As DataSet
        ' LIKE with @PurchaseOrderNo + '%' is a prefix match: "PO1" finds "PO1" and "PO10" but not
        ' "XPO1". A % or _ typed into the text acts as a wildcard, since the text is not escaped.
        Return QueryDataset("SELECT * FROM iPurchaseOrder WHERE (PurchaseOrderNo LIKE @PurchaseOrderNo + '%') AND (PurchaseOrderIsClosed = @PurchaseOrderIsClosed) " & _
            "ORDER BY PurchaseOrderNo", New SqlClient.SqlParameter("@PurchaseOrderNo", strPurchaseOrderNo), _
            New SqlClient.SqlParameter("@PurchaseOrderIsClosed", blnIsClosed))
    End Function

    ''' <summary>
    ''' Table 0 is empty when no order has this ID; every column of iPurchaseOrder is returned.
    ''' </summary>
    Public Shared Function PurchaseOrderGetDatasetByPurchaseOrderID(ByVal lngPurchaseOrderID As Long) As DataSet
        Return QueryDataset("SELECT * FROM iPurchaseOrder WHERE (PurchaseOrderID = @PurchaseOrderID)", New SqlClient.SqlParameter("@PurchaseOrderID", lngPurchaseOrderID))
    End Function

    ''' <summary>
    ''' The order with exactly this number, closed or open as asked.
    ''' </summary>
    Public Shared Function PurchaseOrderGetDatasetByPurchaseOrderNo(ByVal strPurchaseOrderNo As String, ByVal blnIsClosed As Boolean) As DataSet
        ' Unlike PurchaseOrderGetDataset this is an exact match, and an order with this number but
        ' the other closed flag gives an empty table.
        Return QueryDataset("SELECT * FROM iPurchaseOrder WHERE (PurchaseOrderNo = @PurchaseOrderNo) AND (PurchaseOrderIsClosed = @PurchaseOrderIsClosed)", _
            New SqlClient.SqlParameter("@PurchaseOrderNo", strPurchaseOrderNo), New SqlClient.SqlParameter("@PurchaseOrderIsClosed", blnIsClosed))
    End Function

    ''' <summary>
    ''' This one list sets the INSERT columns, the UPDATE SET pairs and the parameter names, in this
    ''' order. PurchaseOrderID is not in it, so inserts don't supply it and updates add it as a
    ''' separate parameter.
    ''' </summary>
    Private Const cstrPurchaseOrderColumns As String = "PurchaseOrderNo, PurchaseOrderDatePlaced, PurchaseOrderDateRequired, PurchaseOrderStatus, iSupplierCompanyID, " & _
        "PurchaseOrderSupplierName, PurchaseOrderSupplierEmail, PurchaseOrderRequisitioner, PurchaseOrderConfirmingTo, PurchaseOrderShipTo, PurchaseOrderShipvia, " & _
        "PurchaseOrderNote, PurchaseOrderIsClosed"

    ''' <summary>
    ''' The thirteen values of PurchaseOrderInsert and PurchaseOrderUpdate, as parameters named
    ''' after the columns of cstrPurchaseOrderColumns.
    ''' </summary>
    Private Shared Function PurchaseOrderParameters(ByVal avalues() As Object) As List(Of SqlClient.SqlParameter)
        Dim lstParams As New List(Of SqlClient.SqlParameter)
        ' Stripping the spaces turns ", PurchaseOrderDatePlaced" into a bare name, so each
        ' parameter is named "@" plus the exact column.
        Dim astrColumns() As String = cstrPurchaseOrderColumns.Replace(" ", "").Split(","c)
        ' Column i is paired with avalues(i), so the array must hold at least thirteen values in
        ' the constant's order; a shorter one throws IndexOutOfRangeException, which is outside
        ' any TryWrite.
        For i As Integer = 0 To astrColumns.Length - 1
            ' A Nothing value, such as a null string, becomes DBNull.Value so the column is
            ' written as NULL; boxed dates, Longs and Booleans are never Nothing and pass through
            ' as they are.
            lstParams.Add(New SqlClient.SqlParameter("@" & astrColumns(i), If(avalues(i), DBNull.Value)))
        Next
        ' The caller gets a list rather than an array so PurchaseOrderUpdate can append its key
        ' parameter.
        Return lstParams
    End Function

    Public Shared Function PurchaseOrderInsert(ByVal strPurchaseOrderNo As String, ByVal dtDatePlaced As Date, ByVal dtDateRequired As Date, ByVal strStatus As String, _
                                               ByVal lngSupplierID As Long, ByVal strSupplierName As String, ByVal strSupplierEmail As String, _
                                               ByVal strRequisitioner As String, ByVal strConfirmingTo As String, ByVal strShipTo As String, _
                                               ByVal strShipVia As String, ByVal strNote As String, ByVal blnIsClosed As Boolean) As Boolean
        ' The array order is the column order: lngSupplierID sits fifth because iSupplierCompanyID
        ' is the fifth column.
        Dim lstParams As List(Of SqlClient.SqlParameter) = PurchaseOrderParameters(New Object() {strPurchaseOrderNo, dtDatePlaced, dtDateRequired, strStatus, _
            lngSupplierID, strSupplierName, strSupplierEmail, strRequisitioner, strConfirmingTo, strShipTo, strShipVia, strNote, blnIsClosed})
        ' Replace(", ", ", @") turns "PurchaseOrderNo, PurchaseOrderDatePlaced" into
        ' "PurchaseOrderNo, @PurchaseOrderDatePlaced", and the "@" before it prefixes the first
        ' name, so the VALUES list matches the parameter names built in PurchaseOrderParameters.
        Return TryExecute("PurchaseOrderInsert", "INSERT INTO iPurchaseOrder (" & cstrPurchaseOrderColumns & ") VALUES (@" & _
            cstrPurchaseOrderColumns.Replace(", ", ", @") & ")", lstParams.ToArray())
    End Function

    ''' <summary>
    ''' Rewrites the order's fields with the values of PurchaseOrderInsert.
    ''' </summary>
    Public Shared Function PurchaseOrderUpdate(ByVal lngPurchaseOrderID As Long, ByVal strPurchaseOrderNo As String, ByVal dtDatePlaced As Date, _
                                               ByVal dtDateRequired As Date, ByVal strStatus As String, ByVal lngSupplierID As Long, _
                                               ByVal strSupplierName As String, ByVal strSupplierEmail As String, ByVal strRequisitioner As String, _
                                               ByVal strConfirmingTo As String, ByVal strShipTo As String, ByVal strShipVia As String, _
                                               ByVal strNote As String, ByVal blnIsClosed As Boolean) As Boolean
        ' Same array as PurchaseOrderInsert; any reordering must be made in both.
        Dim lstParams As List(Of SqlClient.SqlParameter) = PurchaseOrderParameters(New Object() {strPurchaseOrderNo, dtDatePlaced, dtDateRequired, strStatus, _
            lngSupplierID, strSupplierName, strSupplierEmail, strRequisitioner, strConfirmingTo, strShipTo, strShipVia, strNote, blnIsClosed})
        ' Added after the thirteen column parameters and used only by the WHERE clause.
        lstParams.Add(New SqlClient.SqlParameter("@PurchaseOrderID", lngPurchaseOrderID))
        ' Each column becomes "Column = @Column", giving "PurchaseOrderNo = @PurchaseOrderNo,
        ' PurchaseOrderDatePlaced = @PurchaseOrderDatePlaced, …", so every listed column, the
        ' closed flag included, is overwritten.
        Return TryExecute("PurchaseOrderUpdate", "UPDATE iPurchaseOrder SET " & _
            String.Join(", ", Array.ConvertAll(cstrPurchaseOrderColumns.Replace(" ", "").Split(","c), Function(s) s & " = @" & s)) & _
            " WHERE (PurchaseOrderID = @PurchaseOrderID)", lstParams.ToArray())
    End Function

    ''' <summary>
    ''' Changes only PurchaseOrderStatus; the result is True also when no order has this ID, since
    ''' the count of changed rows is not checked.
    ''' </summary>
    Public Shared Function PurchaseOrderUpdateStatus(ByVal lngPurchaseOrderID As Long, ByVal strStatus As String) As Boolean
        Return TryExecute("PurchaseOrderUpdateStatus", "UPDATE iPurchaseOrder SET PurchaseOrderStatus = @PurchaseOrderStatus WHERE (PurchaseOrderID = @PurchaseOrderID)", _
            New SqlClient.SqlParameter("@PurchaseOrderStatus", strStatus), New SqlClient.SqlParameter("@PurchaseOrderID", lngPurchaseOrderID))
    End Function

    ''' <summary>
    ''' The lines of the orders PurchaseOrderGetDataset returns for the same number and closed flag,
    ''' whose item number and description start with the given texts.
    ''' </summary>
    Public Shared Function PurchaseOrderItemGetDataset(ByVal strPurchaseOrderNo As String, ByVal blnIsClosed As Boolean, ByVal strItemNo As String, _
                                                       ByVal strItemDescription As String) As DataSet
        ' Assigning to the function name lets the next line rename the table before it is
        ' returned. The inner joins drop lines whose order or item row is missing; ISNULL lets
        ' items without a description match an empty filter, while an item with a null ItemNo
        ' never matches, even an empty text.
        PurchaseOrderItemGetDataset = QueryDataset("SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrder.PurchaseOrderNo, iPurchaseOrderItem.ItemID, " & _
            "iItem.ItemNo, iItem.ItemDescription, iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.PurchaseOrderItemReceivedQty " & _
            "FROM iPurchaseOrderItem INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID " & _
            "INNER JOIN iItem ON iPurchaseOrderItem.ItemID = iItem.ItemID WHERE (iPurchaseOrder.PurchaseOrderNo LIKE @PurchaseOrderNo + '%') " & _
            "AND (iPurchaseOrder.PurchaseOrderIsClosed = @PurchaseOrderIsClosed) AND (iItem.ItemNo LIKE @ItemNo + '%') " & _
            "AND (ISNULL(iItem.ItemDescription, '') LIKE @ItemDescription + '%')", _
            New SqlClient.SqlParameter("@PurchaseOrderNo", strPurchaseOrderNo), New SqlClient.SqlParameter("@PurchaseOrderIsClosed", blnIsClosed), _
            New SqlClient.SqlParameter("@ItemNo", strItemNo), New SqlClient.SqlParameter("@ItemDescription", strItemDescription))
        ' Callers can then reach the table as Tables("iPurchaseOrderItem") as well as Tables(0).
        PurchaseOrderItemGetDataset.Tables(0).TableName = "iPurchaseOrderItem"
    End Function

    ''' <summary>
    ''' No ORDER BY, so the line order is whatever the database returns; an order with no lines
    ''' gives an empty table.
    ''' </summary>
    Public Shared Function PurchaseOrderItemGetDatasetByPurchaseOrderID(ByVal lngPurchaseOrderID As Long) As DataSet
        ' Besides the ordered and received quantities, each line carries the item's serial, pallet
        ' and lot tracking flags and its alternative, supplier and category numbers.
        Return QueryDataset("SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.ItemID, iItem.ItemNo, " & _
            "iItem.ItemAltNo, iItem.ItemSupplierPartNo, iItem.ItemCategoryNo, iItem.ItemDescription, iPurchaseOrderItem.PurchaseOrderItemComment, " & _
            "iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iItem.ItemTrackedBySerialNumber, " & _
            "iItem.ItemTrackedByPallet, iItem.ItemTrackedByLot FROM iPurchaseOrderItem INNER JOIN iItem ON iPurchaseOrderItem.ItemID = iItem.ItemID " & _
            "WHERE (iPurchaseOrderItem.PurchaseOrderID = @PurchaseOrderID)", New SqlClient.SqlParameter("@PurchaseOrderID", lngPurchaseOrderID))
    End Function

    ''' <summary>
    ''' The line is written through clsDbiPurchaseOrderItem; any error is logged and gives False.
    ''' </summary>
    Public Shared Function PurchaseOrderItemInsert(ByVal lngPurchaseOrderID As Long, ByVal lngItemID As Long, ByVal intQty As Integer, ByVal intReceivedQty As Integer) As Boolean
        ' The wrapped Insert takes the quantity before the item ID, unlike this method's
        ' parameters; its last four arguments are fixed here as Now, Nothing, Nothing and an empty
        ' text.
        Return TryWrite("PurchaseOrderItemInsert", Sub() clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, intQty, lngItemID, intReceivedQty, Now, Nothing, Nothing, ""))
    End Function

#End Region

#Region "Sale Orders"

    ''' <summary>
    ''' The trailing ", " lets each query append its own extra columns before the amounts.
    ''' </summary>
    Private Const cstrSaleOrderItemColumns As String = "iSaleOrderItem.SaleOrderItemID, iSaleOrderItem.SaleOrderID, iSaleOrderItem.ItemID, iItem.ItemNo, "
    ''' <summary>
    ''' The total is worked out per row: a price of 2.50 and a quantity of 4 give 10.00. The text
    ''' ends with the join, so a caller adding a WHERE must start it with a space.
    ''' </summary>
    Private Const cstrSaleOrderItemAmounts As String = "iSaleOrderItem.SaleOrderItemPrice, iSaleOrderItem.SaleOrderItemQty, " & _
        "iSaleOrderItem.SaleOrderItemPrice * iSaleOrderItem.SaleOrderItemQty AS SaleOrderItemTotal, iSaleOrderItem.SaleOrderItemPickedQty " & _
        "FROM iSaleOrderItem INNER JOIN iItem ON iSaleOrderItem.ItemID = iItem.ItemID"

    ''' <summary>
    ''' The orders whose number starts with strSaleOrderNo, inactive or not as asked, in the column
    ''' order of the order grid: ID, number, customer, date, notes and total.
    ''' </summary>
    Public Shared Function SaleOrderGetDataset(ByVal strSaleOrderNo As String, ByVal blnIsInactive As Boolean) As DataSet
        ' The subquery sums price times quantity over the order's lines, so lines of 2 × 5.00 and
        ' 1 × 3.00 give 13.00; ISNULL turns the NULL sum of an order with no lines into 0. The
        ' left join keeps orders without a matching customer company, with CompanyName NULL.
        Return QueryDataset("SELECT iSaleOrder.SaleOrderID, iSaleOrder.SaleOrderNo, xCompanies.CompanyName, iSaleOrder.SaleOrderDate, iSaleOrder.SaleOrderDeliveryNote, " & _
            "iSaleOrder.SaleOrderGeneralNote, ISNULL((SELECT SUM(SaleOrderItemPrice * SaleOrderItemQty) FROM iSaleOrderItem " & _
            "WHERE iSaleOrderItem.SaleOrderID = iSaleOrder.SaleOrderID), 0) AS SaleOrderTotal, iSaleOrder.SaleOrderIsClosed, iSaleOrder.SaleOrderIsInactive " & _
            "FROM iSaleOrder LEFT OUTER JOIN xCompanies ON iSaleOrder.iCustomerCompanyID = xCompanies.CompanyID " & _
            "WHERE (iSaleOrder.SaleOrderNo LIKE @SaleOrderNo + '%') AND (iSaleOrder.SaleOrderIsInactive = @SaleOrderIsInactive) ORDER BY iSaleOrder.SaleOrderNo", _
            New SqlClient.SqlParameter("@SaleOrderNo", strSaleOrderNo), New SqlClient.SqlParameter("@SaleOrderIsInactive", blnIsInactive))
    End Function

    ''' <summary>
    ''' All columns of the one order; an empty table when the ID is unknown.
    ''' </summary>
    Public Shared Function SaleOrderGetDatasetBySaleOrderID(ByVal lngSaleOrderID As Long) As DataSet
        Return QueryDataset("SELECT * FROM iSaleOrder WHERE (SaleOrderID = @SaleOrderID)", New SqlClient.SqlParameter("@SaleOrderID", lngSaleOrderID))
    End Function

    ''' <summary>
    ''' Exact number match, regardless of the closed and inactive flags.
    ''' </summary>
    Public Shared Function SaleOrderGetDatasetBySaleOrderNo(ByVal strSaleOrderNo As String) As DataSet
        Return QueryDataset("SELECT * FROM iSaleOrder WHERE (SaleOrderNo = @SaleOrderNo)", New SqlClient.SqlParameter("@SaleOrderNo", strSaleOrderNo))
    End Function

    Public Shared Function SaleOrderInsert(ByVal strSaleOrderNo As String, ByVal dtSaleOrderDate As Date, ByVal lngCustomerID As Long, ByVal strDeliveryNote As String, _
                                           ByVal strGeneralNote As String, ByVal blnIsClosed As Boolean, ByVal blnIsInactive As Boolean) As Boolean
        ' The wrapped Insert takes the customer ID before the date, unlike this method's
        ' parameters.
        Return TryWrite("SaleOrderInsert", Sub() clsDbiSaleOrder.Insert(strSaleOrderNo, lngCustomerID, dtSaleOrderDate, strDeliveryNote, strGeneralNote, blnIsClosed, blnIsInactive))
    End Function

    ''' <summary>
    ''' The customer ID comes last here but third in the clsDbiSaleOrder.Update call.
    ''' </summary>
    Public Shared Function SaleOrderUpdate(ByVal lngSaleOrderID As Long, ByVal strSaleOrderNo As String, ByVal dtSaleOrderDate As Date, ByVal strDeliveryNote As String, _
                                           ByVal strGeneralNote As String, ByVal blnIsClosed As Boolean, ByVal blnIsInactive As Boolean, ByVal lngCustomerID As Long) As Boolean
        Return TryWrite("SaleOrderUpdate", Sub() clsDbiSaleOrder.Update(lngSaleOrderID, strSaleOrderNo, lngCustomerID, dtSaleOrderDate, strDeliveryNote, strGeneralNote, _
            blnIsClosed, blnIsInactive))
    End Function

    ''' <summary>
    ''' Every order line with its item: IDs, item number, description, price, quantity, total and
    ''' picked quantity.
    ''' </summary>
    Public Shared Function SaleOrderItemGetDataset() As DataSet
        ' No WHERE clause, so the lines of every order are returned; the concatenation yields
        ' "SELECT …ItemNo, iItem.ItemDescription, iSaleOrderItem.SaleOrderItemPrice, … FROM
        ' iSaleOrderItem INNER JOIN iItem …".
        SaleOrderItemGetDataset = QueryDataset("SELECT " & cstrSaleOrderItemColumns & "iItem.ItemDescription, " & cstrSaleOrderItemAmounts)
        ' Callers can then reach the table as Tables("iSaleOrderItem").
        SaleOrderItemGetDataset.Tables(0).TableName = "iSaleOrderItem"
    End Function

    ''' <summary>
    ''' The lines of one order, in the column order of its grid: IDs, item number, alternative
    ''' number, description, price, quantity, total and picked quantity.
    ''' </summary>
    Public Shared Function SaleOrderItemGetDatasetBySaleOrderID(ByVal lngSaleOrderID As Long) As DataSet
        ' ItemAltNo is inserted between the item number and the description; the leading space of
        ' " WHERE" is needed because cstrSaleOrderItemAmounts ends with the join.
        Return QueryDataset("SELECT " & cstrSaleOrderItemColumns & "iItem.ItemAltNo, iItem.ItemDescription, " & cstrSaleOrderItemAmounts & _
            " WHERE (iSaleOrderItem.SaleOrderID = @SaleOrderID)", New SqlClient.SqlParameter("@SaleOrderID", lngSaleOrderID))
    End Function

    ''' <summary>
    ''' Only iSaleOrderItem's own columns come back, with no item join and no computed total; an
    ''' empty table means the item is not on the order.
    ''' </summary>
    Public Shared Function SaleOrderItemGetDatasetBySaleOrderIDAndItemID(ByVal lngSaleOrderID As Long, ByVal lngItemID As Long) As DataSet
        Return QueryDataset("SELECT * FROM iSaleOrderItem WHERE (SaleOrderID = @SaleOrderID) AND (ItemID = @ItemID)", _
            New SqlClient.SqlParameter("@SaleOrderID", lngSaleOrderID), New SqlClient.SqlParameter("@ItemID", lngItemID))
    End Function

    Public Shared Function SaleOrderItemInsert(ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intQty As Integer, ByVal dblPrice As Double, ByVal intPickedQty As Integer) As Boolean
        ' The Double price is converted with CDec; a value outside the Decimal range throws inside
        ' the write, which TryWrite logs and turns into False.
        Return TryWrite("SaleOrderItemInsert", Sub() clsDbiSaleOrderItem.Insert(lngSaleOrderID, lngItemID, intQty, CDec(dblPrice), intPickedQty))
    End Function

    Public Shared Function SaleOrderItemQtyUpdate(ByVal lngSaleOrderItemID As Long, ByVal intQty As Integer) As Boolean
        ' Only SaleOrderItemQty is changed; the parameter is named after its column for
        ' clsDbiSaleOrderItem.Update.
        Return TryWrite("SaleOrderItemQtyUpdate", Sub() clsDbiSaleOrderItem.Update(lngSaleOrderItemID, New SqlClient.SqlParameter("@SaleOrderItemQty", intQty)))
    End Function

    Public Shared Function SaleOrderItemPickedQtyUpdate(ByVal lngSaleOrderItemID As Long, ByVal intPickedQty As Integer) As Boolean
        ' Same pattern as SaleOrderItemQtyUpdate, changing only SaleOrderItemPickedQty.
        Return TryWrite("SaleOrderItemPickedQtyUpdate", Sub() clsDbiSaleOrderItem.Update(lngSaleOrderItemID, New SqlClient.SqlParameter("@SaleOrderItemPickedQty", intPickedQty)))
    End Function

#End Region

#Region "Jobs"

    ''' <summary>
    ''' The ID of the job with exactly this number, or 0.
    ''' </summary>
    Public Shared Function JobCheckCode(ByVal strJobNo As String) As Long
        ' When several jobs share the number, the first row returned gives the ID.
        Dim objID As Object = QueryScalar("SELECT JobID FROM iJob WHERE (JobNo = @JobNo)", New SqlClient.SqlParameter("@JobNo", strJobNo))
        ' QueryScalar gives Nothing for no row, mapped to 0, so callers can't tell a job whose ID
        ' is 0 from no job.
        Return If(objID Is Nothing, 0, CLng(objID))
    End Function

    ''' <summary>
    ''' The jobs JobItemGetDataset takes the items of, by the same filters (finish dates, flags, the
    ''' texts and the advanced-search globals, and the employee when lngContactID is not 0), with
    ''' their employee contact and its company. The job grids take the first columns by position.
    ''' </summary>
    Public Shared Function JobGetDataset(ByVal strJobNo As String, ByVal strJobDescription As String, ByVal lngContactID As Long, ByVal blnComplete As Boolean, _
                                         ByVal blnInactive As Boolean, ByVal dtFrom As Date, ByVal dtTo As Date, Optional ByVal blnRecertify As Boolean = False) As DataSet
        ' The window runs from midnight of dtFrom to 23:59:59 of dtTo (AddSeconds(86399)), so a
        ' job finishing at 14:00 on the last day is included, and one with a NULL finish date
        ' never is. Each text filter is wrapped in % on both sides, a contains match, so "12"
        ' finds "J1203"; even an empty text gives '%%', which still excludes NULL columns.
        ' @ContactID = 0 switches off the employee filter, blnRecertify is compared with
        ' JobIsProgress, and the left joins keep jobs without an employee contact.
        Return QueryDataset("SELECT iJob.JobID, iJob.JobNo, iJob.iEmployeeContactContactID, iJob.JobStartDate, iJob.JobFinishDate, iJob.JobDescription, " & _
            "iJob.JobContact, iJob.JobSite, iJob.JobLocation, iJob.JobCustomerName, iJob.JobPercentageComplete, iJob.JobIsComplete, iJob.JobIsInactive, " & _
            "xContacts.ContactID, xContacts.ContactCode, xContacts.ContactFirstName, xContacts.ContactLastName, xContacts.ContactPosition, xCompanies.CompanyName " & _
            "FROM iJob LEFT OUTER JOIN xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID " & _
            "LEFT OUTER JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID " & _
            "WHERE (iJob.JobFinishDate BETWEEN @FromDate AND @ToDate) AND (iJob.JobIsComplete = @JobIsComplete) AND (iJob.JobIsInactive = @JobIsInactive) " & _
            "AND (iJob.JobNo LIKE @JobNo) AND (@ContactID = 0 OR iJob.iEmployeeContactContactID = @ContactID) AND (iJob.JobDescription LIKE @JobDescription) " & _
            "AND (iJob.JobContact LIKE @JobContact) AND (iJob.JobSite LIKE @JobSite) AND (iJob.JobOrderNumber LIKE @JobOrderNumber) " & _
            "AND (iJob.JobIsProgress = @JobIsProgress) ORDER BY iJob.JobNo", _
            New SqlClient.SqlParameter("@FromDate", dtFrom.Date), New SqlClient.SqlParameter("@ToDate", dtTo.Date.AddSeconds(86399)), _
            New SqlClient.SqlParameter("@JobIsComplete", blnComplete), New SqlClient.SqlParameter("@JobIsInactive", blnInactive), _
            New SqlClient.SqlParameter("@JobNo", "%" & strJobNo & "%"), New SqlClient.SqlParameter("@ContactID", lngContactID), _
            New SqlClient.SqlParameter("@JobDescription", "%" & strJobDescription & "%"), _
            New SqlClient.SqlParameter("@JobContact", "%" & g_strAdvanceSearchCustomer & "%"), _
            New SqlClient.SqlParameter("@JobSite", "%" & g_strAdvanceSearchAddress & "%"), _
            New SqlClient.SqlParameter("@JobOrderNumber", "%" & g_strAdvanceSearchOrderNumber & "%"), _
            New SqlClient.SqlParameter("@JobIsProgress", blnRecertify))
    End Function

    ''' <summary>
    ''' Every column of the one job; an empty table when the ID is unknown.
    ''' </summary>
    Public Shared Function JobGetDatasetByJobID(ByVal lngJobID As Long) As DataSet
        Return QueryDataset("SELECT * FROM iJob WHERE (JobID = @JobID)", New SqlClient.SqlParameter("@JobID", lngJobID))
    End Function

    ''' <summary>
    ''' The completed jobs not yet sent to MYOB.
    ''' </summary>
    Public Shared Function JobGetDatasetToCreateMYOBInvoice() As DataSet
        ' ISNULL treats a NULL JobIsSentToMYOB as not sent; once JobMYOBInvoiceCreated sets the
        ' flag, the job drops out of this list.
        Return QueryDataset("SELECT JobID, JobNo, JobCustomerName, JobContact FROM iJob WHERE (JobIsComplete = @JobIsComplete) " & _
            "AND (ISNULL(JobIsSentToMYOB, 0) = 0) ORDER BY JobNo", New SqlClient.SqlParameter("@JobIsComplete", True))
    End Function

    ''' <summary>
    ''' Marks the job as sent to MYOB, now.
    ''' </summary>
    Public Shared Function JobMYOBInvoiceCreated(ByVal lngJobID As Long) As Boolean
        ' Both columns are set in one statement, with the time of this call on the local clock;
        ' True also when no job has this ID.
        Return TryExecute("JobMYOBInvoiceCreated", "UPDATE iJob SET JobIsSentToMYOB = @JobIsSentToMYOB, JobSentToMYOBDate = @JobSentToMYOBDate WHERE (JobID = @JobID)", _
            New SqlClient.SqlParameter("@JobIsSentToMYOB", True), New SqlClient.SqlParameter("@JobSentToMYOBDate", Now), New SqlClient.SqlParameter("@JobID", lngJobID))
    End Function

    ''' <summary>
    ''' True when the job has items to invoice.
    ''' </summary>
    Public Shared Function MYOBCheckJobItems(ByVal lngJobID As Long) As Boolean
        ' Any iJobItem row for the job makes this True, because QueryScalar returns Nothing only
        ' for an empty result.
        Return QueryScalar("SELECT JobItemID FROM iJobItem WHERE (JobID = @JobID)", New SqlClient.SqlParameter("@JobID", lngJobID)) IsNot Nothing
    End Function

#End Region

#Region "Companies and import lookups"

    Public Shared Function xCompaniesGetDatasetByCompanyID(ByVal lngCompanyID As Long) As DataSet
        Return CompanyByCompanyIDGetDataset(lngCompanyID)
    End Function

    ''' <summary>
    ''' The companies of exactly this name; column 0 is the ID.
    ''' </summary>
    Public Shared Function xCompaniesGetDatasetByCompanyName(ByVal strCompanyName As String) As DataSet
        ' Several rows come back when names repeat, and an empty table when none match.
        Return QueryDataset("SELECT * FROM xCompanies WHERE (CompanyName = @CompanyName)", New SqlClient.SqlParameter("@CompanyName", strCompanyName))
    End Function

    ''' <summary>
    ''' The import's lookups of a row's text: the ID, or 0 when nothing matches (the *GetIDByName
    ''' rules apply).
    ''' </summary>
    Public Shared Function getAddressTypeID(ByVal strName As String) As Long
        Return AddressTypeGetIDByName(strName)
    End Function

    Public Shared Function getSuburbID(ByVal strName As String) As Long
        Return SuburbGetIDByName(strName)
    End Function

    Public Shared Function getPostcodeID(ByVal strPostcode As String) As Long
        Return PostcodeGetIDByName(strPostcode)
    End Function

    Public Shared Function getStateID(ByVal strName As String) As Long
        Return StateGetIDByName(strName)
    End Function

    Public Shared Function getCountryID(ByVal strName As String) As Long
        Return CountryGetIDByName(strName)
    End Function

    Public Shared Function getCompanyTypeID(ByVal strName As String) As Long
        Return CompanyTypeGetIDByName(strName)
    End Function

    ''' <summary>
    ''' Looks up xSalutation directly rather than through a *GetIDByName method, with the same
    ''' result rule: the first match's ID, or 0.
    ''' </summary>
    Public Shared Function getSalutationID(ByVal strName As String) As Long
        Dim objID As Object = QueryScalar("SELECT SalutationID FROM xSalutation WHERE (SalutationName = @SalutationName)", New SqlClient.SqlParameter("@SalutationName", strName))
        Return If(objID Is Nothing, 0, CLng(objID))
    End Function

    ''' <summary>
    ''' Matches the company code rather than the name; the first matching row gives the ID, and no
    ''' match gives 0.
    ''' </summary>
    Public Shared Function getCompanyIDByCode(ByVal strCode As String) As Long
        Dim objID As Object = QueryScalar("SELECT CompanyID FROM xCompanies WHERE (CompanyCode = @CompanyCode)", New SqlClient.SqlParameter("@CompanyCode", strCode))
        Return If(objID Is Nothing, 0, CLng(objID))
    End Function

#End Region

End Class
