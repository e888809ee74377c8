''' <summary>
''' Every send to MYOB goes through this dialog, which shows what was sent:
''' "Invoice Job" - job gJobID as an invoice (clsMYOBInterface.CreateInvoice), or one line of a part
''' invoice, which is also kept in iInvoice; "Invoice" - the staged removals (iRemoveItem) of a
''' customer; "Purchase Order" / "Purchase Order Resend" - the order's received lines not yet sent,
''' logged in iMYOBLogging. Afterwards g_strError is "" when all went, else what went wrong.
''' </summary>
Public Class frmMYOBSynch

    ''' <summary>
    ''' m_strCode is sent as the PurchaseOrderNumber of purchases and is the invoice number of a
    ''' part invoice. m_strPurchaseOrderNo only selects which received lines are read.
    ''' </summary>
    Private m_strType, m_strCode, m_strPurchaseOrderNo, m_strCustomer, m_strDescription As String
    Private m_dtDate As Date
    ''' <summary>
    ''' m_blnPartInvoice is set only by the part-invoice constructor; it makes "Invoice Job" send a
    ''' single line instead of the whole job.
    ''' </summary>
    Private m_blnFromMobile, m_blnPartInvoice As Boolean
    Private m_intQuantity As Integer
    Private m_decAmount As Decimal

    ''' <param name="strType">"Invoice Job", "Invoice", "Purchase Order" or "Purchase Order Resend".</param>
    ''' <param name="dtDate">The date the purchase is logged under.</param>
    ''' <param name="strPurchaseOrderNo">The purchase order to send.</param>
    ''' <param name="strCustomerOrCode">The customer invoiced; for a resend, the code the order was first sent under.</param>
    ''' <param name="blnFromMobile">True: the customer's removals scanned on the handheld; False: those staged on this machine.</param>
    Public Sub New(ByVal strType As String, ByVal dtDate As Date, ByVal strPurchaseOrderNo As String, ByVal strCustomerOrCode As String, ByVal blnFromMobile As Boolean)
        InitializeComponent()
        m_strType = strType
        m_dtDate = dtDate
        m_strCustomer = strCustomerOrCode
        m_strPurchaseOrderNo = strPurchaseOrderNo
        ' Example: a resend of order PO100 with code PO100-R reads PO100's unsent received lines
        ' but writes them to MYOB under PO100-R. For every other type, the code is the order
        ' number itself.
        m_strCode = If(strType = "Purchase Order Resend", strCustomerOrCode, strPurchaseOrderNo)
        m_blnFromMobile = blnFromMobile
    End Sub

    ''' <summary>
    ''' A part invoice of the job gJobID: one line. MYOB's sale has no field for the ship-to address,
    ''' so it is not sent.
    ''' </summary>
    Public Sub New(ByVal strType As String, ByVal strCustomer As String, ByVal strDescription As String, ByVal intQuantity As Integer, _
                   ByVal decAmount As Decimal, ByVal strInvoiceNumber As String, ByVal strShipToAddress As String)
        InitializeComponent()
        m_strType = strType
        ' A part invoice is always dated at the moment the dialog is built.
        m_dtDate = Now
        m_strCustomer = strCustomer
        m_strDescription = strDescription
        m_intQuantity = intQuantity
        m_decAmount = decAmount
        m_strCode = strInvoiceNumber
        m_blnPartInvoice = True
    End Sub

    ''' <summary>
    ''' The work runs on Shown rather than Load, so the dialog and its status are on screen before
    ''' the send blocks the UI thread.
    ''' </summary>
    Private Sub frmMYOBSynch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        g_strError = ""
        lblStatus.Text = "Sending " & m_strType & " to MYOB ..."
        ' DoEvents lets the "Sending" label paint before the long call starts.
        Application.DoEvents()
        Try
            Select Case m_strType
                Case "Invoice Job"
                    If m_blnPartInvoice Then
                        SendPartInvoice()
                    Else
                        Dim MYOBInterface As New clsMYOBInterface(True, gConnectionString)
                        MYOBInterface.CreateInvoice(m_strCustomer, "", True)
                        AddLine("Job " & clsDbiJob.GetNumber(gJobID) & " invoiced to " & m_strCustomer)
                    End If
                Case "Invoice"
                    SendRemovedItems()
                Case "Purchase Order", "Purchase Order Resend"
                    SendPurchaseOrder()
            End Select
        Catch ex As Exception
            ' Any exception stops the remaining sends and becomes g_strError. Lines MYOB already
            ' accepted stay there.
            g_strError = ex.Message
        End Try
        lblStatus.Text = If(g_strError = "", m_strType & " sent to MYOB.", m_strType & " not sent to MYOB: " & g_strError)
        ' Close is enabled only once the send has finished or failed.
        btnClose.Enabled = True
    End Sub

    Private Sub SendPartInvoice()
        Using cn As OdbcConnection = OpenCompanyFile()
            ' The unit price is the amount over the quantity, with Math.Max stopping a division by
            ' zero. Example: 300 for 3 gives 100; 300 for 0 gives 300.
            AddSale(cn, CardRecordID(cn, "Customers", m_strCustomer), clsDbiJob.GetNumber(gJobID), m_strCode, "", m_strDescription, m_intQuantity, _
                    m_decAmount / Math.Max(m_intQuantity, 1))
        End Using
        ' This runs only if AddSale returned. A failed sale throws past it, so iInvoice gets no
        ' row for a line MYOB did not take.
        clsDbiInvoice.Insert(Now, m_strCode, 1, m_strDescription, m_intQuantity, m_decAmount, gJobID, Nothing, Nothing)
    End Sub

    Private Sub SendRemovedItems()
        ' Only active removals are read: the customer's when they came from the handheld,
        ' otherwise this machine's (g_strMachine). The left join on the effective price keeps
        ' unpriced items, which are sent at 0.
        Dim dsItems As DataSet = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, _
            "SELECT iItem.ItemNo, iItem.ItemDescription, iRemoveItem.RemoveItemQuantity, iItemPrice.ItemSalePrice FROM iRemoveItem " & _
            "INNER JOIN iInventory ON iRemoveItem.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
            "LEFT OUTER JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID AND iItemPrice.ItemPriceEffective = 1 WHERE (iRemoveItem.RemoveItemIsActive = 1) AND " & _
            If(m_blnFromMobile, "(iRemoveItem.RemoveItemCustomer = @Key)", "(iRemoveItem.RemoveItemMachine = @Key)"), _
            New SqlParameter("@Key", If(m_blnFromMobile, m_strCustomer, g_strMachine)))
        If dsItems.Tables(0).Rows.Count = 0 Then
            AddLine("Nothing to send.")
            Exit Sub
        End If
        Using cn As OdbcConnection = OpenCompanyFile()
            ' The card is looked up once before the loop, so a missing customer card fails before
            ' any sale line is written.
            Dim objCard As Object = CardRecordID(cn, "Customers", m_strCustomer)
            For Each dr As DataRow In dsItems.Tables(0).Rows
                AddSale(cn, objCard, "", "", dr("ItemNo").ToString, dr("ItemDescription").ToString, CDbl(dr("RemoveItemQuantity")), _
                        If(IsDBNull(dr("ItemSalePrice")), 0.0, CDbl(dr("ItemSalePrice"))))
            Next
        End Using
    End Sub

    Private Sub SendPurchaseOrder()
        ' Only received lines not yet flagged ReceivedSentToMYOB are read. The supplier name falls
        ' back to the name typed on the order when no company is linked.
        Dim dsReceived As DataSet = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, _
            "SELECT iReceivedItem.iReceivedItemID, iReceivedItem.ReceivedQuantity, iItem.ItemNo, iItem.ItemDescription, iPurchaseOrderItem.PurchaseOrderCost, " & _
            "ISNULL(xCompanies.CompanyName, iPurchaseOrder.PurchaseOrderSupplierName) AS SupplierName FROM iReceivedItem " & _
            "INNER JOIN iPurchaseOrderItem ON iReceivedItem.PurchaseOrderItemID = iPurchaseOrderItem.PurchaseOrderItemID " & _
            "INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID INNER JOIN iItem ON iPurchaseOrderItem.ItemID = iItem.ItemID " & _
            "LEFT OUTER JOIN xCompanies ON iPurchaseOrder.iSupplierCompanyID = xCompanies.CompanyID " & _
            "WHERE (iPurchaseOrder.PurchaseOrderNo = @PurchaseOrderNo) AND (ISNULL(iReceivedItem.ReceivedSentToMYOB, 0) = 0)", _
            New SqlParameter("@PurchaseOrderNo", m_strPurchaseOrderNo))
        If dsReceived.Tables(0).Rows.Count = 0 Then
            AddLine("Nothing to send.")
            Exit Sub
        End If
        Using cn As OdbcConnection = OpenCompanyFile()
            ' The supplier and its card come from the first row and are used for every line.
            Dim strSupplier As String = dsReceived.Tables(0).Rows(0)("SupplierName").ToString
            Dim objCard As Object = CardRecordID(cn, "Suppliers", strSupplier)
            For Each dr As DataRow In dsReceived.Tables(0).Rows
                Dim dblCost As Double = If(IsDBNull(dr("PurchaseOrderCost")), 0.0, CDbl(dr("PurchaseOrderCost")))
                Dim cmdPurchase As New OdbcCommand("INSERT INTO Purchases (PurchaseDate, CardRecordID, SupplierName, PurchaseOrderNumber, ItemNumber, Description, " & _
                                                   "Quantity, UnitPrice, AccountNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", cn)
                With cmdPurchase.Parameters
                    ' The date goes to MYOB as yyyy-MM-dd text.
                    .AddWithValue("@PurchaseDate", Format(m_dtDate, "yyyy-MM-dd"))
                    .AddWithValue("@CardRecordID", objCard)
                    .AddWithValue("@SupplierName", strSupplier)
                    .AddWithValue("@PurchaseOrderNumber", m_strCode)
                    .AddWithValue("@ItemNumber", dr("ItemNo").ToString)
                    .AddWithValue("@Description", dr("ItemDescription").ToString)
                    .AddWithValue("@Quantity", CDbl(dr("ReceivedQuantity")))
                    .AddWithValue("@UnitPrice", dblCost)
                    .AddWithValue("@AccountNumber", clsDatabaseFunctions.ConfigurationGetValue("MYOBAccountNo"))
                End With
                cmdPurchase.ExecuteNonQuery()
                ' Each line is flagged and logged right after its own insert. If a later line
                ' throws, a resend picks up only the lines still unflagged.
                clsDbiReceivedItem.Update(CType(dr("iReceivedItemID"), Guid), New SqlParameter("@ReceivedSentToMYOB", True))
                ' The logged amount is cost times quantity; for example, 2 received at 12.50 logs
                ' 25.00.
                clsDbiMYOBLogging.Insert(m_dtDate, "Purchase Order", m_strCode, dr("ReceivedQuantity").ToString & " X " & dr("ItemDescription").ToString, CDec(dblCost * CDbl(dr("ReceivedQuantity"))), gUserName, Nothing, _
                                         dr("iReceivedItemID").ToString)
                AddLine(m_strCode & ": " & dr("ReceivedQuantity").ToString & " x " & dr("ItemNo").ToString & " from " & strSupplier)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The company file named in the configuration (MYOBDatabase, MYOBExecutable, MYOBUser,
    ''' MYOBPassword), opened through the MYOB ODBC driver as clsMYOBInterface does.
    ''' </summary>
    Private Function OpenCompanyFile() As OdbcConnection
        Dim strDatabase As String = clsDatabaseFunctions.ConfigurationGetValue("MYOBDatabase")
        ' A missing file fails before any connection is tried. The exception reaches Shown's catch
        ' and becomes g_strError.
        If Not IO.File.Exists(strDatabase) Then Throw New IO.FileNotFoundException("The MYOB company file was not found: " & strDatabase)
        Dim cn As New OdbcConnection("Driver={MYOB ODBC};DATABASE=" & strDatabase & ";HOST_EXE_PATH=" & clsDatabaseFunctions.ConfigurationGetValue("MYOBExecutable") & _
                                     ";UID=" & clsDatabaseFunctions.ConfigurationGetValue("MYOBUser") & ";PWD=" & clsDatabaseFunctions.ConfigurationGetValue("MYOBPassword"))
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' strCards is built into the SQL as a table name; here it is only ever "Customers" or
    ''' "Suppliers". The name must match exactly, and no matching card throws, which stops the whole
    ''' send.
    ''' </summary>
    Private Function CardRecordID(ByVal cn As OdbcConnection, ByVal strCards As String, ByVal strName As String) As Object
        Dim cmdCard As New OdbcCommand("SELECT CardRecordID FROM " & strCards & " WHERE Name = ?", cn)
        cmdCard.Parameters.AddWithValue("@Name", strName)
        Dim objCardRecordID As Object = cmdCard.ExecuteScalar()
        If objCardRecordID Is Nothing Then Throw New Exception("MYOB has no " & strCards & " card named " & strName & ".")
        Return objCardRecordID
    End Function

    Private Sub AddSale(ByVal cn As OdbcConnection, ByVal objCard As Object, ByVal strJobNo As String, ByVal strOrderNo As String, ByVal strItemNo As String, _
                        ByVal strDescription As String, ByVal dblQuantity As Double, ByVal dblUnitPrice As Double)
        ' Every sale is dated m_dtDate, names m_strCustomer, has a blank contact, is marked tax
        ' inclusive and books to the configured MYOBAccountNo.
        Dim cmdSale As New OdbcCommand("INSERT INTO Sales (InvoiceDate, CardRecordID, CustomerName, ContactName, JobNumber, CustomerPONumber, " & _
                                       "ItemNumber, Description, Quantity, UnitPrice, TaxInclusive, AccountNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cn)
        With cmdSale.Parameters
            .AddWithValue("@InvoiceDate", Format(m_dtDate, "yyyy-MM-dd"))
            .AddWithValue("@CardRecordID", objCard)
            .AddWithValue("@CustomerName", m_strCustomer)
            .AddWithValue("@ContactName", "")
            .AddWithValue("@JobNumber", strJobNo)
            .AddWithValue("@CustomerPONumber", strOrderNo)
            .AddWithValue("@ItemNumber", strItemNo)
            .AddWithValue("@Description", strDescription)
            .AddWithValue("@Quantity", dblQuantity)
            .AddWithValue("@UnitPrice", dblUnitPrice)
            .AddWithValue("@TaxInclusive", 1)
            .AddWithValue("@AccountNumber", clsDatabaseFunctions.ConfigurationGetValue("MYOBAccountNo"))
        End With
        cmdSale.ExecuteNonQuery()
        ' The unit price is shown to two decimals; the quantity is shown as passed.
        AddLine(m_strCustomer & ": " & dblQuantity & " x " & strItemNo & " " & strDescription & " at " & Format(dblUnitPrice, "0.00"))
    End Sub

    ''' <summary>
    ''' DoEvents after each line lets the log show progress while a long send is still running.
    ''' </summary>
    Private Sub AddLine(ByVal strLine As String)
        txtLog.AppendText(strLine & vbCrLf)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Close stays disabled until Shown has finished, so the dialog cannot be closed through it
    ''' mid-send.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
