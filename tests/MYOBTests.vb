''' <summary>
''' The MYOB link against the MYOB stand-in's company file (configuration MYOBDatabase, beside the
''' program): reading and importing customer cards, invoicing a job or a removal, receipts still to
''' send and the purchase orders' log.
''' </summary>
<TestFixture>
Public Class MYOBTests

    Private m_myob As clsMYOBInterface

    ''' <summary>
    ''' Makes the company file from the stand-in's Company.sql when there is none yet. A database
    ''' loaded before the MYOB settings were among its first rows gets them as src/Database has them.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub OpenTheCompanyFile()
        Environment.CurrentDirectory = TestContext.CurrentContext.TestDirectory
        If clsDatabaseFunctions.ConfigurationGetValue("MYOBDatabase") = "" Then
            clsDatabaseFunctions.ConfigurationInsert("MYOBDatabase", "MYOBCompany.db", "")
            clsDatabaseFunctions.ConfigurationInsert("MYOBAccountNo", "41000", "")
        End If
        Dim strCompanyFile As String = clsDatabaseFunctions.ConfigurationGetValue("MYOBDatabase")
        If Not IO.File.Exists(strCompanyFile) Then
            Using cn As New Odbc.OdbcConnection("Driver={MYOB ODBC};DATABASE=" & strCompanyFile)
                cn.Open()
                For Each strStatement As String In IO.File.ReadAllText("Company.sql").Split(";"c)
                    If strStatement.Trim() <> "" Then Call New Odbc.OdbcCommand(strStatement, cn).ExecuteNonQuery()
                Next
            End Using
        End If
        m_myob = New clsMYOBInterface(True, ApplicationVariables.gConnectionString)
    End Sub

    ''' <summary>
    ''' Closes the MYOB synch dialog once its send is done. The send runs in Shown, which may still
    ''' be under this call, so the dialog is closed when it enables Close.
    ''' </summary>
    Private Shared Sub CloseWhenSent(ByVal dlg As Form)
        Dim btnClose As Button = CType(dlg, frmMYOBSynch).btnClose
        If btnClose.Enabled Then dlg.Close() Else AddHandler btnClose.EnabledChanged, Sub() dlg.BeginInvoke(New MethodInvoker(AddressOf dlg.Close))
    End Sub

    ' The connection screen's test query, and the card file import run twice.
    <Test>
    Public Sub CustomerCardsAreReadAndImportedOnce()
        Dim strError As String = ""
        Assert.AreEqual(0, New clsMYOBInterface(False, ApplicationVariables.gConnectionString).GetMYOBDataset("Select Name From Customers", strError).Tables.Count)
        Assert.AreNotEqual("", strError, "no company file set")
        Dim dtNames As DataTable = m_myob.GetMYOBDataset("Select Name From Customers", strError).Tables(0)
        Assert.AreEqual("", strError)
        Assert.Greater(dtNames.Rows.Count, 0)

        m_myob.ImportCustomerFromMYOB()
        Dim intCustomers As Integer = CustomerCount(dtNames)
        m_myob.ImportCustomerFromMYOB()

        Assert.AreEqual(intCustomers, CustomerCount(dtNames), "cards already imported")
        For Each drCard As DataRow In dtNames.Rows
            Assert.Greater(clsDatabaseFunctions.CompanyGetIDByName(CStr(drCard("Name")), "Customer"), 0)
        Next
    End Sub

    Private Shared Function CustomerCount(ByVal dtNames As DataTable) As Integer
        For Each drCard As DataRow In dtNames.Rows
            CustomerCount += clsDatabaseFunctions.CompanyGetDatasetByExactNameAndType(CStr(drCard("Name")), "Customer").Tables(0).Rows.Count
        Next
    End Function

    ' A completed job is invoiced as one sale line per job item at its sale price, then marked sent;
    ' a customer MYOB has no card for is refused.
    <Test>
    Public Sub JobIsInvoicedInMYOBAndMarkedSent()
        Dim strJobNo As String = Database.NewName("J")
        Dim lngJobID As Long = Database.InsertJob(strJobNo, True)
        Dim strItemNo As String = Database.NewName("INV")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        clsDbiItemPrice.Insert(lngItemID, Today, 5D, 5D, 12.5D, 0, 0, 0, 0, 0, True)
        clsDatabaseFunctions.JobItemInsert(lngJobID, lngItemID, 2)
        ApplicationVariables.gJobID = lngJobID

        m_myob.CreateInvoice("Harbour Constructions", "Fred", True)
        m_myob.MarkedSetToMYOB(lngJobID)

        Dim strError As String = ""
        Dim drSales() As DataRow = m_myob.GetMYOBDataset("SELECT JobNumber, ItemNumber, Quantity, UnitPrice, AccountNumber FROM Sales", strError).Tables(0).Select("JobNumber = '" & strJobNo & "'")
        Assert.AreEqual(1, drSales.Length)
        Assert.AreEqual(strItemNo, drSales(0)("ItemNumber"))
        Assert.AreEqual(2.0, CDbl(drSales(0)("Quantity")))
        Assert.AreEqual(12.5, CDbl(drSales(0)("UnitPrice")))
        Assert.AreEqual(clsDatabaseFunctions.ConfigurationGetValue("MYOBAccountNo"), drSales(0)("AccountNumber"))
        Assert.IsTrue(m_myob.CheckSetToMYOB(lngJobID))
        Assert.IsFalse(m_myob.CheckSetToMYOB(Database.InsertJob(Database.NewName("J"), True)))
        Assert.Throws(Of Exception)(Sub() m_myob.CreateInvoice(Database.NewName("No card "), "", True))
    End Sub

    ' A removal shows its delivery docket (the job's description for a job, none for the cash sale
    ' after it), then offers the MYOB invoice: Yes invoices the named customer, No sends nothing.
    <Test, Apartment(Threading.ApartmentState.STA)>
    Public Sub RemovalShowsItsDocketThenOffersTheMYOBInvoice()
        Dim strItemNo As String = Database.NewName("RM")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        clsDbiItemPrice.Insert(lngItemID, Today, 5D, 5D, 12.5D, 0, 0, 0, 0, 0, True)
        Dim lngInventoryID As Long = Database.InsertStock(lngItemID, Database.InsertLocation(), 10)
        Dim strJobNo As String = Database.NewName("J")
        Database.InsertJob(strJobNo)
        Dim lstDockets As New List(Of String)

        Using frm As New frmUserRemoveItems
            frm.Show()
            For Each strJob As String In {strJobNo, ""}
                clsDbiRemoveItem.Insert(Now, lngInventoryID, 2, "", "", "", ApplicationVariables.g_strMachine, True, Nothing, Nothing)
                frm.txtJob.Text = strJob
                frm.txtFirstName.Text = "Harbour Constructions"
                Dim lstMessages As List(Of String) = Dialogs.During(AddressOf frm.btnRemove.PerformClick, _
                    Sub(dlg)
                        If TypeOf dlg Is frmDeliveryDocket Then
                            lstDockets.Add(CType(dlg, frmDeliveryDocket).lblJobDescription.Text)
                            dlg.Close()
                        ElseIf TypeOf dlg Is frmMYOBSynch Then
                            CloseWhenSent(dlg)
                        Else
                            Dialogs.Click(dlg, If(strJob = "", "No", "Yes"))
                        End If
                    End Sub)
                CollectionAssert.AreEqual({"Export To MYOB: Do you want to create invoices in MYOB?"}, lstMessages)
            Next
            frm.Close()
        End Using

        CollectionAssert.AreEqual({"Description : Job " & strJobNo, "Description : "}, lstDockets)
        Dim strError As String = ""
        Dim drSales() As DataRow = m_myob.GetMYOBDataset("SELECT CustomerName, ItemNumber, Quantity FROM Sales", strError).Tables(0).Select("ItemNumber = '" & strItemNo & "'")
        Assert.AreEqual(1, drSales.Length)
        Assert.AreEqual("Harbour Constructions", drSales(0)("CustomerName"))
        Assert.AreEqual(2.0, CDbl(drSales(0)("Quantity")))
        Assert.AreEqual(6, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
    End Sub

    ' A part invoice sends its one line, description trimmed, to MYOB and adds it to the job's invoiced total.
    <Test, Apartment(Threading.ApartmentState.STA)>
    Public Sub PartInvoiceSendsItsLineAndAddsToTheInvoicedTotal()
        ApplicationVariables.gJobID = Database.InsertJob(Database.NewName("J"))
        Dim strInvoiceNo As String = Database.NewName("PI")

        Using frm As New frmPartialInvoice("Harbour Constructions", 100, strInvoiceNo, "1 Quay St")
            frm.Show()
            frm.txtDescription.Text = "  Stage one  "
            frm.txtAmount.Value = 40
            Dialogs.During(AddressOf frm.btnCreateInvoice.PerformClick, AddressOf CloseWhenSent)
            Assert.AreEqual(40, CDec(frm.txtInvoiced.Value))
            frm.Close()
        End Using

        Dim strError As String = ""
        Dim drSales() As DataRow = m_myob.GetMYOBDataset("SELECT CustomerPONumber, Description, UnitPrice FROM Sales", strError).Tables(0).Select("CustomerPONumber = '" & strInvoiceNo & "'")
        Assert.AreEqual(1, drSales.Length)
        Assert.AreEqual("Stage one", drSales(0)("Description"))
        Assert.AreEqual(40.0, CDbl(drSales(0)("UnitPrice")))
    End Sub

    ' Each receipt sent to MYOB is logged under its order, and the order's MYOB log lists the
    ' receipt's item and quantity under it.
    <Test, Apartment(Threading.ApartmentState.STA)>
    Public Sub SentReceiptsAreListedUnderTheirOrderInTheMYOBLog()
        Dim strPurchaseOrderNo As String = Database.NewName("PO")
        clsDatabaseFunctions.PurchaseOrderInsert(strPurchaseOrderNo, Today, Today.AddDays(7), "Open", 0, "Allied Hardware Supplies", "", "", "", "", "", "", False)
        Dim lngPurchaseOrderID As Long = CLng(clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(strPurchaseOrderNo, False).Tables(0).Rows(0)("PurchaseOrderID"))
        Dim strItemNo As String = Database.NewName("RI")
        Dim lngLineID As Long = clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, 3, Database.InsertItem(strItemNo), 0, Now, 2D, Nothing, Nothing)
        clsDbiReceivedItem.Insert(lngLineID, 3, Now, False, Nothing, Nothing)

        Using frmSynch As New frmMYOBSynch("Purchase Order", Now, strPurchaseOrderNo, "", False)
            Dialogs.During(Sub() frmSynch.ShowDialog(), AddressOf CloseWhenSent)
        End Using
        ApplicationVariables.gPurchaseOrderID = lngPurchaseOrderID
        Using frm As New frmMYOBPurchaseOrder
            frm.Show()
            Dim dtLines As DataTable = CType(frm.dg.DataSource, DataSet).Tables(1)
            Assert.AreEqual(1, dtLines.Rows.Count)
            Assert.AreEqual("Test item " & strItemNo, dtLines.Rows(0)("Item"))
            Assert.AreEqual(3, dtLines.Rows(0)("Quantity"))
            frm.Close()
        End Using
    End Sub

    ' Receipts against purchase orders wait to be sent to MYOB; once sent they are no longer listed.
    <Test>
    Public Sub ReceiptsAreListedUntilSentToMYOB()
        Dim lngPurchaseOrderID As Long = Database.InsertPurchaseOrder(Database.NewName("PO"))
        Dim lngLineID As Long = clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, 2, Database.InsertItem(Database.NewName("RI")), 0, Now, 1D, Nothing, Nothing)
        Dim guidReceiptID As Guid = clsDbiReceivedItem.Insert(lngLineID, 2, Now, False, Nothing, Nothing)

        Assert.IsTrue(clsDbiReceivedItem.CheckDataToSentToMYOB())
        Assert.AreEqual(1, clsDbiReceivedItem.GetDataSetToMYOB().Tables(0).Select("PurchaseOrderID = " & lngPurchaseOrderID).Length)
        clsDbiReceivedItem.Update(guidReceiptID, New SqlParameter("@ReceivedSentToMYOB", True))
        Assert.AreEqual(0, clsDbiReceivedItem.GetDataSetToMYOB().Tables(0).Select("PurchaseOrderID = " & lngPurchaseOrderID).Length)
    End Sub

End Class
