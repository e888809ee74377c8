''' <summary>
''' Receiving on the user-mode screens (a serial item, a lot item, several serials, stock the item
''' has no record for at the site), checking stock back in, and the check-in and remove reports.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ReceivingTests

    ' The receive screen takes a new serial without a word and receives it; a lot item (no serial)
    ' goes into a lot it was never in. A serial already in stock is refused; the lot item typed
    ' next is received without the serial left in the box.
    <Test>
    Public Sub ReceiveScreenTakesANewSerialAndLotItemsIntoNewLots()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strSerialItem As String = TrackedItem("RS", True, False, lngLocationID)
        Dim strLotItem As String = TrackedItem("RL", False, True, lngLocationID)
        Dim strSerial As String = Database.NewName("SN")
        Dim strFirstLot As String = Database.NewName("Lot ")
        Dim strSecondLot As String = Database.NewName("Lot ")
        clsDbiLot.Insert(strFirstLot)
        clsDbiLot.Insert(strSecondLot)
        gSiteID = lngSiteID
        gInventoryID = 0

        Using frm As New frmReceiveItems
            frm.Show()
            frm.txtItem.Text = strSerialItem
            CollectionAssert.IsEmpty(MessagesDuring(Sub() frm.txtSerialNumber.Text = strSerial))
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnReceive.PerformClick))
            Assert.AreEqual("Received successful.", frm.lblMessage.Text)

            frm.txtItem.Text = strLotItem
            frm.txtLot.Text = strFirstLot
            frm.txtQty.Value = 3
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnReceive.PerformClick))
            Assert.AreEqual("Received successful.", frm.lblMessage.Text)

            frm.txtItem.Text = strSerialItem
            CollectionAssert.AreEqual({"Error: Can not return item that is already in the system."}, MessagesDuring(Sub() frm.txtSerialNumber.Text = strSerial))
            frm.btnReceive.PerformClick()
            Assert.AreEqual("Item cannot be received", frm.lblMessage.Text)
            frm.txtItem.Text = strLotItem
            frm.txtLot.Text = strSecondLot
            frm.txtQty.Value = 2
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnReceive.PerformClick))
            frm.Close()
        End Using

        Assert.AreEqual(1, TrackingRows(strSerialItem).Select("SerialNumber = '" & strSerial & "' AND Quantity = 1").Length)
        Dim dtLot As DataTable = TrackingRows(strLotItem)
        Assert.AreEqual(1, dtLot.Select("LotID = " & clsGeneralMethods.getLotID(strFirstLot) & " AND Quantity = 3 AND SerialNumber = ''").Length)
        Assert.AreEqual(1, dtLot.Select("LotID = " & clsGeneralMethods.getLotID(strSecondLot) & " AND Quantity = 2 AND SerialNumber = ''").Length)
    End Sub

    ' Serials received in a batch, of an item not tracked by lot, are neither checked against nor
    ' kept under the lot the lot box still shows: a serial known under no lot comes back in.
    <Test>
    Public Sub BatchOfSerialsIgnoresTheLotBoxForAnItemNotTrackedByLot()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = TrackedItem("RB", True, False, lngLocationID)
        Dim strSerial As String = Database.NewName("SN")
        clsDbiInventoryItemTracking.Insert(clsDatabaseFunctions.InventoryGetID(clsDbiItem.GetID(strItemNo), lngLocationID), strSerial, 1, 1, 0, "", 0)
        Dim strLot As String = Database.NewName("Lot ")
        clsDbiLot.Insert(strLot)
        gSiteID = lngSiteID
        gInventoryID = 0

        Using frm As New frmReceivedBySerial("Tester", strItemNo, "", strLot, 1)
            frm.Show()
            CType(frm.dg.DataSource, DataTable).Rows(0)("SerialNumber") = strSerial
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnReceive.PerformClick))
        End Using

        Dim drSerial As DataRow = TrackingRows(strItemNo).Select("SerialNumber = '" & strSerial & "'").Single()
        Assert.AreEqual(1, CInt(drSerial("Quantity")))
        Assert.AreEqual(clsGeneralMethods.getLotID(""), CLng(drSerial("LotID")))
    End Sub

    ' Receiving stock the site has no record for, at a location that holds the item: it goes into
    ' that stock record, on no pallet and no lot.
    <Test>
    Public Sub InventoryAddReceivesIntoTheItemsStockAtTheLocation()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("RA")
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(strItemNo), lngLocationID, 2)
        gItemNo = strItemNo
        gQuantity = 3
        gSiteID = lngSiteID

        Using frm As New frmInventoryAddEdit
            frm.Show()
            frm.cmbLocation.Value = lngLocationID
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
        End Using

        Assert.AreEqual(1, clsDbiInventory.GetLocations(strItemNo).Tables(0).Rows.Count)
        Assert.AreEqual(5, clsDatabaseFunctions.ItemCheckQty(lngInventoryID))
        Assert.AreEqual(1, TrackingRows(strItemNo).Select("PalletID = 1 AND LotID = 1 AND Quantity = 5").Length)
    End Sub

    ' Stock checked out to a person and checked back in with no job: the check-in report (opened
    ' as the main window opens it) lists the person, and run for that name it lists the check-in.
    <Test>
    Public Sub CheckInWithoutAJobIsListedByTheCheckInReport()
        Dim strItemNo As String = Database.NewName("CI")
        Dim strFirstName As String = Database.NewName("Dana")
        Dim lngTrackingID As Long
        Database.InsertStock(Database.InsertItem(strItemNo), Database.InsertLocation(), 0, lngTrackingID)
        clsDbiInventoryCheckOut.Insert(lngTrackingID, Now, "", "", 1, "", strFirstName, "Kerr", "", Today.AddDays(1), "Tester", False, Nothing, False)

        Using frm As New frmUserCheckInItems
            frm.Show()
            frm.txtItem.Text = strItemNo
            frm.btnSearch.PerformClick()
            frm.txtQty.Value = 1
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnCheckIn.PerformClick))
            Assert.AreEqual("Check In completed.", frm.lblMessage.Text)
            frm.Close()
        End Using

        gRptFileName = "\Reports\rptInventoryCheckIn.rpt"
        Using frmHost As New Form, frm As New frmReportInventoryCheckIn(frmHost)
            frm.Show()
            Assert.AreEqual(1, CType(frm.cmbName.DataSource, DataTable).Select("CheckInName = '" & strFirstName & " Kerr'").Length)
            frm.cmbName.Value = strFirstName & " Kerr"
            Dim dtReport As DataTable = Nothing
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnRunReport.PerformClick, dtReport))
            Assert.AreEqual(strItemNo, dtReport.Rows.Cast(Of DataRow)().Single()("ItemNo"))
            frm.Close()
        End Using
    End Sub

    ' The remove report run for a contact lists the removals that contact made, not another's.
    <Test>
    Public Sub RemoveReportListsOnlyThePickedContactsRemovals()
        Dim strCompany As String = Database.NewName("Staff ")
        clsDatabaseFunctions.CompanyInsert("STF", strCompany, "", True, "", clsDatabaseFunctions.CompanyTypeGetIDByName("Supplier"), "")
        gInternalCompanyID = clsDatabaseFunctions.CompanyGetIDByName(strCompany, "Supplier")
        Dim lngFirstID As Long = clsDbxContacts.Insert("", "", "Lee", Database.NewName("Ward"), "", "", "", "", "", "", "", True, 1, gInternalCompanyID, 1, Nothing)
        Dim lngSecondID As Long = clsDbxContacts.Insert("", "", "Max", Database.NewName("Ward"), "", "", "", "", "", "", "", True, 1, gInternalCompanyID, 1, Nothing)
        Dim strItemNo As String = Database.NewName("RR")
        Dim lngTrackingID As Long
        Database.InsertStock(Database.InsertItem(strItemNo), Database.InsertLocation(), 5, lngTrackingID)
        clsDbiInventoryRemove.Insert(Now, clsDbxContacts.GetName(lngFirstID), lngTrackingID, 1, "Pat", "", "", "", "", "")
        clsDbiInventoryRemove.Insert(Now, clsDbxContacts.GetName(lngSecondID), lngTrackingID, 2, "Pat", "", "", "", "", "")

        Using frmHost As New Form, frm As New frmReportInventoryRemove(frmHost)
            frm.Show()
            frm.cmbContact.Value = lngFirstID
            frm.txtItemNo.Text = strItemNo
            Dim dtReport As DataTable = Nothing
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnRunReport.PerformClick, dtReport))
            Assert.AreEqual(1, CInt(dtReport.Rows.Cast(Of DataRow)().Single()("InventoryRemoveQuantity")))
            frm.Close()
        End Using
    End Sub

    ''' <summary>An item tracked by serial number or lot, with a stock record at the location.</summary>
    Private Shared Function TrackedItem(ByVal strPrefix As String, ByVal blnSerial As Boolean, ByVal blnLot As Boolean, ByVal lngLocationID As Long) As String
        Dim strItemNo As String = Database.NewName(strPrefix)
        clsDatabaseFunctions.ItemInsert(strItemNo, "*" & strItemNo & "*", "", "", "Tracked", "", 1, 1, 0, "", 0, "", blnSerial, False, blnLot, False, _
                                        False, False, False, "Each", "", 0, 0, 0, "", 0, "", "Standard", 1, False)
        Database.InsertStock(clsDbiItem.GetID(strItemNo), lngLocationID, 0)
        Return strItemNo
    End Function

    ''' <summary>The tracking rows of the item's stock, a missing serial number read as "".</summary>
    Friend Shared Function TrackingRows(ByVal strItemNo As String) As DataTable
        Return SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, "SELECT ISNULL(t.SerialNumber, '') AS SerialNumber, t.PalletID, t.LotID, t.Quantity " & _
            "FROM iInventoryItemTracking t INNER JOIN iInventory i ON t.InventoryID = i.InventoryID WHERE (i.ItemID = @ItemID)", _
            New SqlParameter("@ItemID", clsDbiItem.GetID(strItemNo))).Tables(0)
    End Function

    ''' <summary>
    ''' Runs act, closing every message box shown meanwhile (a modal box would hold the test) and
    ''' the report viewer once it shows its rows (left in dtReport); returns each box's caption and text.
    ''' </summary>
    Private Shared Function MessagesDuring(ByVal act As Action, Optional ByRef dtReport As DataTable = Nothing) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim dtShown As DataTable = Nothing
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In New ArrayList(Application.OpenForms)
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             lstMessages.Add(frm.Text & ": " & CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                             frm.Close()
                                         ElseIf TypeOf frm Is frmReportsViewer AndAlso frm.Visible Then
                                             Dim objSource As Object = CType(frm, frmReportsViewer).CrystalReportViewer1.ReportSource
                                             If objSource IsNot Nothing Then dtShown = CType(objSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataSource
                                             frm.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        dtReport = dtShown
        Return lstMessages
    End Function

End Class
