''' <summary>
''' The stores: stocktakes, issuing stock (staged removals, serials traced to their job), pick
''' requests, and checking stock out and back in.
''' </summary>
<TestFixture>
Public Class StoresTests

    ' The scan stocktake lists what a location holds and finds a scan by item number or serial.
    <Test>
    Public Sub StocktakeListsTheLocationsStockAndFindsAScanByItemOrSerial()
        ' This location holds three stock rows (the item with 5, a serial with 1, and one with
        ' quantity 0), and the item has 2 more elsewhere. The stocktake of this location returns
        ' 2, so neither the zero row nor the other location's stock is listed.
        Dim lngLocationID As Long = Database.InsertLocation()
        Dim strItemNo As String = Database.NewName("STK")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim strSerial As String = Database.NewName("SN")
        Dim lngItemInventoryID As Long = Database.InsertStock(lngItemID, lngLocationID, 5)
        Dim lngSerialInventoryID As Long = Database.InsertStock(Database.InsertItem(Database.NewName("STK")), lngLocationID, 1, , strSerial)
        Database.InsertStock(Database.InsertItem(Database.NewName("STK")), lngLocationID, 0)
        Database.InsertStock(lngItemID, Database.InsertLocation(), 2)

        Assert.AreEqual(2, clsDbiInventory.Stocktake(lngLocationID).Tables(0).Rows.Count)
        ' StocktakeScan takes an open connection from the caller; the Using block closes it after
        ' the three scans.
        Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
            cnn.Open()
            ' A scan resolves to the inventory ID it matches, by item number or by serial, and to
            ' 0 when it matches nothing.
            Assert.AreEqual(lngItemInventoryID, clsDbiInventory.StocktakeScan(cnn, lngLocationID, strItemNo))
            Assert.AreEqual(lngSerialInventoryID, clsDbiInventory.StocktakeScan(cnn, lngLocationID, strSerial))
            Assert.AreEqual(0, clsDbiInventory.StocktakeScan(cnn, lngLocationID, Database.NewName("NONE")))
        End Using
    End Sub

    ' The issue screen stages scans per machine, prints them on the delivery docket, and clears them
    ' once the stock is removed.
    <Test>
    Public Sub StagedRemovalsBelongToTheirMachineUntilCleared()
        ' Staged rows are keyed on the shared machine name; a fresh name keeps other tests' staged
        ' scans out of these counts.
        ApplicationVariables.g_strMachine = Database.NewName("PC")
        Dim strItemNo As String = Database.NewName("RM")
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(strItemNo), Database.InsertLocation(), 10)
        clsDbiRemoveItem.Insert(Now, lngInventoryID, 2, "", "", "", ApplicationVariables.g_strMachine, True, Nothing, "Walk-in")

        Dim intStaged As Integer
        ' Check finds the staged row for this stock and machine and reports its quantity, 2,
        ' through intStaged; the same stock checked from another machine name finds nothing.
        Assert.AreNotEqual(Guid.Empty, clsDbiRemoveItem.Check(lngInventoryID, "", "", "", ApplicationVariables.g_strMachine, intStaged))
        Assert.AreEqual(2, intStaged)
        Assert.AreEqual(Guid.Empty, clsDbiRemoveItem.Check(lngInventoryID, "", "", "", Database.NewName("PC"), intStaged))
        Dim dtDocket As DataTable = clsDbiRemoveItem.DeliveryDocket(ApplicationVariables.g_strMachine).Tables(0)
        Assert.AreEqual(1, dtDocket.Rows.Count)
        Assert.AreEqual(strItemNo, dtDocket.Rows(0)("ItemNo"))

        ' After clearing, neither Check nor the docket sees the staged row.
        clsDbiRemoveItem.ClearScannedItems("")
        Assert.AreEqual(Guid.Empty, clsDbiRemoveItem.Check(lngInventoryID, "", "", "", ApplicationVariables.g_strMachine, intStaged))
        Assert.AreEqual(0, clsDbiRemoveItem.DeliveryDocket(ApplicationVariables.g_strMachine).Tables(0).Rows.Count)
    End Sub

    ' A serial issued to a job is traced there (serial search, returns) until it comes back.
    <Test>
    Public Sub IssuedSerialIsTracedToItsJobUntilReturned()
        Dim strSerial As String = Database.NewName("SN")
        Dim strJobNo As String = Database.NewName("J")
        Dim lngJobID As Long = Database.InsertJob(strJobNo)
        Dim lngTrackingID As Long
        ' lngTrackingID is read after InsertStock and used by every movement record below.
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(Database.NewName("TR")), Database.InsertLocation(), 1, lngTrackingID, strSerial)
        ' The receive is stamped ten minutes ago and the removal five, so the removal to the job
        ' is the later movement; between them the tracking quantity drops to 0 as the serial
        ' leaves the shelf.
        clsDbiInventoryReceive.Insert(Now.AddMinutes(-10), "admin", lngTrackingID, 1, "", "", "", "")
        clsGeneralMethods.UpdateInventoryItemTrackingQty(lngTrackingID, 0)
        clsDbiInventoryRemove.Insert(Now.AddMinutes(-5), "admin", lngTrackingID, 1, "", "", "", "", strJobNo, "")

        Dim lngFoundID As Long
        ' CheckIfRemovedToJob returns the job number and sets lngFoundID to the tracking row the
        ' serial was removed from.
        Assert.AreEqual(strJobNo, clsDbiInventoryRemove.CheckIfRemovedToJob(strSerial, lngFoundID))
        Assert.AreEqual(lngTrackingID, lngFoundID)
        Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
            cnn.Open()
            ' Both movement histories are searched by serial over one open connection: one
            ' receive, and a removal carrying the job number.
            Assert.AreEqual(1, clsDbiInventoryReceive.GetDataSetBySerialNumber(cnn, strSerial).Tables(0).Rows.Count)
            Assert.AreEqual(strJobNo, clsDbiInventoryRemove.GetDataSetBySerialNumber(cnn, strSerial).Tables(0).Rows(0)("JobNo"))
        End Using

        ' After a return to the job for this serial, it no longer reports a job.
        clsDbiReturnItem.Insert(Now, 1, lngJobID, lngInventoryID, strSerial, 1)
        Assert.AreEqual("", clsDbiInventoryRemove.CheckIfRemovedToJob(strSerial, lngFoundID))
    End Sub

    ' A job's pick request stays in the picking queue until its lines are marked complete.
    <Test>
    Public Sub PickRequestIsQueuedUntilMarkedComplete()
        Dim strJobNo As String = Database.NewName("J")
        Dim lngJobID As Long = Database.InsertJob(strJobNo)
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("PK"))
        Dim guidKey As Guid = Guid.NewGuid
        ' The two lines share guidKey with quantities 4 and 2 of different items; GetRequestedQty
        ' reads 4 for this key and item, and 0 for a key with no lines.
        clsDbiRequestPicking.Insert(lngJobID, Nothing, lngItemID, Now, "Level 2", Today.AddDays(1), 4, 1, Nothing, Nothing, Nothing, Nothing, guidKey, False)
        clsDbiRequestPicking.Insert(lngJobID, Nothing, Database.InsertItem(Database.NewName("PK")), Now, "Level 2", Today.AddDays(1), 2, 1, Nothing, Nothing, Nothing, Nothing, guidKey, False)

        Assert.AreEqual(4, clsDbiRequestPicking.GetRequestedQty(guidKey, lngItemID))
        Assert.AreEqual(0, clsDbiRequestPicking.GetRequestedQty(Guid.NewGuid, lngItemID))
        ' The warning view gives one row for the two lines, the item view one per line (2), and
        ' the picking set for the first item its one line.
        Assert.AreEqual(1, clsDbiRequestPicking.GetDataSetViewWarning(strJobNo, "").Tables(0).Rows.Count)
        Assert.AreEqual(2, clsDbiRequestPicking.GetDataSetItem(strJobNo, "").Tables(0).Rows.Count)
        Assert.AreEqual(1, clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID).Tables(0).Rows.Count)

        ' Each line of the request gets a complete date and the complete flag; afterwards it shows
        ' in neither the warning view nor the picking set.
        For Each drLine As DataRow In clsDbiRequestPicking.GetDataSet(New SqlParameter("@RequestPickingKey", guidKey)).Tables(0).Rows
            clsDbiRequestPicking.Update(CType(drLine("RequestPickingID"), Guid), New SqlParameter("@RequestPickingCompleteDate", Now), _
                                        New SqlParameter("@RequestPickingIsComplete", True))
        Next
        Assert.AreEqual(0, clsDbiRequestPicking.GetDataSetViewWarning(strJobNo, "").Tables(0).Rows.Count)
        Assert.AreEqual(0, clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID).Tables(0).Rows.Count)
    End Sub

    ' The issue screen counts an issue against the job's oldest open request line for the item and
    ' stamps the line complete (picked quantity, complete date, picker) once it is filled; the next
    ' issue belongs to the next request.
    <Test>
    Public Sub IssueThatFillsARequestLineMovesOnToTheNextRequest()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("PK"))
        Dim guidLaterKey As Guid = Guid.NewGuid
        ' Two open lines for the same item: the older, an hour ago and due today for 2, and the
        ' later, due tomorrow for 3.
        clsDbiRequestPicking.Insert(lngJobID, Nothing, lngItemID, Now.AddHours(-1), "", Today, 2, 1, Nothing, Nothing, Nothing, Nothing, Guid.NewGuid, False)
        clsDbiRequestPicking.Insert(lngJobID, Nothing, lngItemID, Now, "", Today.AddDays(1), 3, 1, Nothing, Nothing, Nothing, Nothing, guidLaterKey, False)

        ' Row 0 of the picking set is taken as the oldest line, the one the issue is counted
        ' against.
        Dim drOldest As DataRow = clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID).Tables(0).Rows(0)
        ' Only the picked quantity, complete date and picker are set, not the complete flag the
        ' earlier test sets; that is enough for the line to leave the picking set, leaving the
        ' later key.
        clsDbiRequestPicking.Update(CType(drOldest("RequestPickingID"), Guid), New SqlParameter("@RequestPickingQtyPicked", 2), _
                                    New SqlParameter("@RequestPickingCompleteDate", Now), New SqlParameter("@RequestPickingPickedBy", 1))

        Dim dtOpen As DataTable = clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID).Tables(0)
        Assert.AreEqual(1, dtOpen.Rows.Count)
        Assert.AreEqual(guidLaterKey, dtOpen.Rows(0)("RequestPickingKey"))
    End Sub

    ' Checked-out stock is off the shelf (not in the stock total) until it is checked back in.
    <Test>
    Public Sub CheckedOutStockIsNotInStockUntilCheckedIn()
        Dim lngTrackingID As Long
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(Database.NewName("CO")), Database.InsertLocation(), 10, lngTrackingID)

        ' Checking out 3 of 10 sets the checked-out quantity and the tracking quantity (7) first,
        ' because the stock total is then recomputed from the tracking rows.
        clsGeneralMethods.UpdateInventoryItemTrackingCheckOutQty(lngTrackingID, 3)
        clsGeneralMethods.UpdateInventoryItemTrackingQty(lngTrackingID, 10 - 3)
        clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))
        Dim lngCheckOutID As Long = clsDbiInventoryCheckOut.Insert(lngTrackingID, Now, "", "", 3, "", "Sam", "Carter", "", Today.AddDays(7), "admin", False, Nothing, False)
        ' In-stock quantity is 7; the 3 checked out are not counted.
        Assert.AreEqual(7, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)

        ' Checking in reverses both tracking quantities (7 + 3 = 10 and 3 - 3 = 0), recomputes the
        ' total, and marks the check-out record returned with a date.
        clsGeneralMethods.UpdateInventoryItemTrackingQty(lngTrackingID, 7 + 3)
        clsGeneralMethods.UpdateInventoryItemTrackingCheckOutQty(lngTrackingID, 3 - 3)
        clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))
        clsDbiInventoryCheckOut.Update(lngCheckOutID, New SqlParameter("@InventoryCheckOutIsReturn", True), New SqlParameter("@InventoryCheckOutReturnDate", Now))
        Assert.AreEqual(10, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
        Assert.IsTrue(clsDbiInventoryCheckOut.GetDataRow(lngCheckOutID).InventoryCheckOutIsReturn)
    End Sub

End Class
