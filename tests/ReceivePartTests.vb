''' <summary>
''' Part of a purchase-order line received: a serial line one serial at a time on the receive-by-PO
''' screen, and a handheld receipt against a line, which the desktop then counts as received.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ReceivePartTests

    ' A line of 2 serial items: Receive with no serial typed says so; one serial typed is received
    ' and the line then offers the one left, which is received next.
    <Test>
    Public Sub SerialLineIsReceivedOneSerialAtATime()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("RP")
        clsDatabaseFunctions.ItemInsert(strItemNo, "*" & strItemNo & "*", "", "", "Serial", "", 1, 1, 0, "", 0, "", True, False, False, False, _
                                        False, False, False, "Each", "", 0, 0, 0, "", 0, "", "Standard", 1, False)
        Dim lngItemID As Long = clsDbiItem.GetID(strItemNo)
        Database.InsertStock(lngItemID, lngLocationID, 0)
        gPurchaseOrderID = Database.InsertPurchaseOrder(Database.NewName("PO"))
        clsDbiPurchaseOrderItem.Insert(gPurchaseOrderID, 2, lngItemID, 0, Now, 1D, Nothing, Nothing)
        gSiteID = lngSiteID
        Dim astrSerials() As String = {Database.NewName("SN"), Database.NewName("SN")}
        Dim lstEntries As New List(Of Integer)

        Using frm As New frmReceivedByPO
            frm.Show()
            For Each strSerial As String In astrSerials
                Dim lstMessages As List(Of String) = ScreenTests.MessagesDuring(Sub() ClickLine(frm.dg),
                    Function(f) TypeOf f Is frmReceivedBySerial,
                    Sub(f)
                        Dim frmSerial As frmReceivedBySerial = CType(f, frmReceivedBySerial)
                        Dim dtSerials As DataTable = CType(frmSerial.dg.DataSource, DataTable)
                        lstEntries.Add(dtSerials.Rows.Count)
                        frmSerial.btnReceive.PerformClick()
                        dtSerials.Rows(0)("SerialNumber") = strSerial
                        frmSerial.btnReceive.PerformClick()
                        frmSerial.Close() ' when it refused
                    End Sub)
                CollectionAssert.AreEqual({"Serial Number: Please enter a serial number."}, lstMessages)
            Next
            Assert.AreEqual(2, frm.dg.Rows(0).Cells("ReceivingQty").Value)
            frm.Close()
        End Using

        CollectionAssert.AreEqual({2, 1}, lstEntries)
        For Each strSerial As String In astrSerials
            Assert.IsTrue(clsDbiReceivedItem.Check(strSerial))
        Next
    End Sub

    ' A handheld receipt of 2 against a line of 3, taken in by Synch, is received on the order:
    ' the receive-by-PO screen shows 2 received, leaving 1.
    <Test>
    Public Sub HandheldReceiptIsCountedOnItsOrderLine()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("RP")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Database.InsertStock(lngItemID, lngLocationID, 0)
        gPurchaseOrderID = Database.InsertPurchaseOrder(Database.NewName("PO"))
        Dim lngLineID As Long = clsDbiPurchaseOrderItem.Insert(gPurchaseOrderID, 3, lngItemID, 0, Now, 1D, Nothing, Nothing)
        Dim strDevice As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device")
        If IO.Directory.Exists(strDevice) Then IO.Directory.Delete(strDevice, True)
        HandheldEmailTests.Handheld()
        clsGeneralMethods.SynchToMobileDeviceData(True, strItemNo, lngSiteID, lngLocationID)
        HandheldEmailTests.Handheld("receive", strItemNo, "2", lngLineID.ToString())

        Assert.IsTrue(clsGeneralMethods.SynchFromMobileDeviceData(lngLocationID))

        Using frm As New frmReceivedByPO
            frm.Show()
            Assert.AreEqual(2, frm.dg.Rows(0).Cells("ReceivingQty").Value)
            frm.Close()
        End Using
    End Sub

    ''' <summary>A click on the first order line (its item number) on the receive-by-PO screen.</summary>
    Private Shared Sub ClickLine(ByVal dg As Control)
        Dim dgv As DataGridView = ScreenTests.ShownGrid(dg)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("ItemNo").Index, 0)})
    End Sub

End Class
