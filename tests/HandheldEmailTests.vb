''' <summary>
''' Mobility > Synch with the handheld stand-in (the folder Device beside the tests, scanned on with
''' its program Handheld.exe as a user would), and Options > Email Configuration > Test through the
''' SMTP stand-in that ./test starts.
''' </summary>
<TestFixture>
Public Class HandheldEmailTests

    Private Const m_strDevice As String = "Data Source=\My Documents\CyrofenInventory.sdf"
    ''' <summary>Where the SMTP stand-in keeps each mail it takes (stubs/Smtp/start).</summary>
    Private Shared ReadOnly m_strMailFolder As String = If(Environment.GetEnvironmentVariable("SMTP_MAIL"), "/tmp/cyrofen-smtp")

    ''' <summary>A new, empty handheld for each test.</summary>
    <SetUp>
    Public Sub ConnectAnEmptyHandheld()
        Dim strDevice As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device")
        If IO.Directory.Exists(strDevice) Then IO.Directory.Delete(strDevice, True)
        Handheld()
    End Sub

    ' Synch pushes the item list and the stock of the chosen location; what is then scanned on the
    ' handheld (received against a purchase order line, issued to a customer) is taken into that
    ' stock and the order line at the next synch, and leaves the handheld.
    <Test>
    Public Sub SynchTakesInTheScansAndSendsTheLists()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("HH")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngInventoryID As Long = Database.InsertStock(lngItemID, lngLocationID, 5)
        Dim lngPurchaseOrderID As Long = Database.InsertPurchaseOrder(Database.NewName("PO"))
        Dim lngLineID As Long = clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, 10, lngItemID, 0, Now, 1D, Nothing, Nothing)

        CollectionAssert.IsEmpty(Synch(lngSiteID, lngLocationID))
        Assert.AreEqual(1, DeviceRows("SELECT * FROM Item WHERE ItemNo = '" & strItemNo & "'").Count)
        Handheld("receive", strItemNo, "4", lngLineID.ToString())
        Handheld("issue", strItemNo, "2", "Handheld customer")
        CollectionAssert.IsEmpty(Synch(lngSiteID, lngLocationID))

        Assert.AreEqual(7, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))
        Assert.AreEqual(4, CInt(clsDatabaseFunctions.PurchaseOrderItemGetDatasetByPurchaseOrderID(lngPurchaseOrderID).Tables(0).Rows(0)("PurchaseOrderItemReceivedQty")))
        Assert.AreEqual(0, DeviceRows("SELECT * FROM ReceivedItem").Count + DeviceRows("SELECT * FROM RemoveItem").Count)
        Assert.AreEqual(7, CInt(DeviceRows("SELECT * FROM Inventory WHERE ItemNo = '" & strItemNo & "'")(0)("Quantity")))
    End Sub

    ' With no location chosen a receipt has nowhere to go: it stays on the handheld and the synch
    ' says the transfer failed, while the issue scanned with it is taken in.
    <Test>
    Public Sub ReceiptWithoutLocationStaysOnTheHandheld()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("HH")
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(strItemNo), lngLocationID, 5)
        CollectionAssert.IsEmpty(Synch(lngSiteID, lngLocationID))
        Handheld("receive", strItemNo, "3")
        Handheld("issue", strItemNo, "1", "Handheld customer")

        CollectionAssert.AreEqual({": Error transferring data"}, Synch(lngSiteID, 0))

        Assert.AreEqual(4, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))
        Assert.AreEqual(1, DeviceRows("SELECT * FROM ReceivedItem").Count)
        Assert.AreEqual(0, DeviceRows("SELECT * FROM RemoveItem").Count)
    End Sub

    ' Options > Email Configuration > Test sends the configured mail, which the SMTP stand-in keeps;
    ' with a port nothing listens on it says the mail could not be sent.
    <Test>
    Public Sub TestEmailIsSentWithTheSettingsOrSaysItFailed()
        Dim lstBefore As New List(Of String)(IO.Directory.GetFiles(m_strMailFolder))
        Dim strEmailTo As String = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailTo")

        CollectionAssert.AreEqual({"Email Configuration: The test email was sent to " & strEmailTo & "."}, ScreenTests.MessagesDuring(AddressOf frmEmailConfiguration.SendTestEmail))
        Dim lstNew As List(Of String) = New List(Of String)(IO.Directory.GetFiles(m_strMailFolder)).FindAll(Function(f) Not lstBefore.Contains(f))
        Assert.AreEqual(1, lstNew.Count)
        StringAssert.Contains("To: " & strEmailTo & vbCrLf, IO.File.ReadAllText(lstNew(0)))
        StringAssert.Contains("Subject: " & clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailSubject") & vbCrLf, IO.File.ReadAllText(lstNew(0)))

        Dim strPort As String = clsDatabaseFunctions.ConfigurationGetValue("SMTPPort")
        Try
            clsDbxConfigurations.Update("SMTPPort", "1", "")
            Dim lstMessages As List(Of String) = ScreenTests.MessagesDuring(AddressOf frmEmailConfiguration.SendTestEmail)
            Assert.AreEqual(1, lstMessages.Count)
            StringAssert.StartsWith("Email Configuration: The test email could not be sent: ", lstMessages(0))
        Finally
            clsDbxConfigurations.Update("SMTPPort", strPort, "")
        End Try
    End Sub

    ' A file handed to SendEmail goes with the mail under its own name.
    <Test>
    Public Sub EmailCarriesItsAttachment()
        Dim lstBefore As New List(Of String)(IO.Directory.GetFiles(m_strMailFolder))
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Database.NewName("Parts ") & ".csv")
        IO.File.WriteAllText(strFile, "A100,2")

        clsSendEmail.SendEmail("", "", "", "", strFile)
        Dim strMail As String = IO.File.ReadAllText(New List(Of String)(IO.Directory.GetFiles(m_strMailFolder)).Find(Function(f) Not lstBefore.Contains(f)))
        StringAssert.Contains(IO.Path.GetFileName(strFile), strMail)
        StringAssert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("A100,2")), strMail)
    End Sub

    ''' <summary>Runs the handheld's program on the handheld (Handheld.exe DEVICE ...).</summary>
    Friend Shared Sub Handheld(ByVal ParamArray astrArgs As String())
        Dim lstArgs As New List(Of String) From {IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device")}
        lstArgs.AddRange(astrArgs)
        Dim twOut As IO.TextWriter = Console.Out
        Console.SetOut(IO.TextWriter.Null) ' not its listing of what the handheld holds
        Try
            Assert.AreEqual(0, AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Handheld.exe"), lstArgs.ToArray()))
        Finally
            Console.SetOut(twOut)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks Synch on the data transfer screen with the site, the location (0: none) and the item
    ''' list chosen; returns the messages it shows.
    ''' </summary>
    Private Shared Function Synch(ByVal lngSiteID As Long, ByVal lngLocationID As Long) As List(Of String)
        Using frm As New frmDataTransfer
            frm.Show()
            frm.cbSite.Value = CInt(lngSiteID)
            If lngLocationID > 0 Then frm.cbLocation.Value = CInt(lngLocationID)
            frm.chkDownloadItemList.Checked = True
            Dim btnSynch As Button = Nothing
            For Each ctl As Control In frm.UltraExplorerBar1.Controls
                If ctl.Text = "Synch" Then btnSynch = CType(ctl, Button) ' the item comes after its group's header
            Next
            Synch = ScreenTests.MessagesDuring(AddressOf btnSynch.PerformClick)
            frm.Close()
        End Using
    End Function

    ''' <summary>The rows a query reads on the handheld, through the program's own device functions.</summary>
    Private Shared Function DeviceRows(ByVal strSQL As String) As DataRowCollection
        Dim cnDevice As Primeworks.DesktopSqlCe.SqlCeConnection = openSqlCeConnection(m_strDevice)
        Try
            Return returnDataset(cnDevice, strSQL).Tables(0).Rows
        Finally
            closeSqlCeConnection(cnDevice)
        End Try
    End Function

End Class
