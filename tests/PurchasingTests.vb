''' <summary>
''' Receiving: stock received into its tracking rows, serial numbers received once, and a purchase
''' order closing once everything on it has come in.
''' </summary>
<TestFixture>
Public Class PurchasingTests

    ' The receive screen: the same item received twice goes onto one tracking row, and the stock
    ' total follows.
    <Test>
    Public Sub ReceivedStockAddsToItsTrackingRowAndTheStockTotal()
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("RC"))
        Dim lngInventoryID As Long = clsDbiInventory.Insert(0, 0, 0, 0, lngItemID, False, 0, Database.InsertLocation(), True)

        Dim lngFirstID As Long = clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, False, False, False, False, "", 1, 1, "", 5, 0)
        Dim lngSecondID As Long = clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, False, False, False, False, "", 1, 1, "", 3, 0)
        clsDbiInventoryReceive.Insert(Now, "admin", lngSecondID, 3, "", "Supplier", "", "Received.")

        Assert.Greater(lngFirstID, 0)
        Assert.AreEqual(lngFirstID, lngSecondID)
        Assert.AreEqual(8, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
    End Sub

    <Test>
    Public Sub SerialNumberStillInStockCannotBeReceivedAgain()
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("SR"))
        Dim lngInventoryID As Long = clsDbiInventory.Insert(0, 0, 0, 0, lngItemID, False, 0, Database.InsertLocation(), True)
        Dim strSerial As String = Database.NewName("SN")

        Assert.Greater(clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, True, False, False, False, strSerial, 1, 1, "", 1, 0), 0)
        Assert.IsTrue(clsDbiReceivedItem.Check(strSerial))
        Assert.AreEqual(0, clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, True, False, False, False, strSerial, 1, 1, "", 1, 0))
        Assert.Greater(clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, True, False, False, False, strSerial & "B", 1, 1, "", 1, 0), 0)
        Assert.AreEqual(2, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
        Assert.IsFalse(clsDbiReceivedItem.Check(Database.NewName("SN")))
    End Sub

    ' Receiving by purchase order records each receipt against its line; closing the screen checks
    ' whether the order is complete.
    <Test>
    Public Sub PurchaseOrderClosesWhenEveryLineIsReceivedInFull()
        Dim lngPurchaseOrderID As Long = Database.InsertPurchaseOrder(Database.NewName("PO"))
        Assert.IsFalse(clsDbiPurchaseOrder.CheckIfPOComplete(lngPurchaseOrderID), "an order without lines")
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("POI"))
        Dim lngFirstLineID As Long = clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, 5, lngItemID, 0, Now, 1D, Nothing, Nothing)
        Dim lngSecondLineID As Long = clsDbiPurchaseOrderItem.Insert(lngPurchaseOrderID, 3, Database.InsertItem(Database.NewName("POI")), 0, Now, 1D, Nothing, Nothing)

        clsDbiReceivedItem.Insert(lngFirstLineID, 5, Now, Nothing, Nothing, Nothing)
        clsDbiReceivedItem.Insert(lngSecondLineID, 2, Now, Nothing, Nothing, Nothing)
        Assert.IsFalse(clsDbiPurchaseOrder.CheckIfPOComplete(lngPurchaseOrderID))
        Assert.IsFalse(clsDbiPurchaseOrder.GetDataRow(lngPurchaseOrderID).PurchaseOrderIsClosed)

        clsDbiReceivedItem.Insert(lngSecondLineID, 1, Now, Nothing, Nothing, Nothing)
        Assert.IsTrue(clsDbiPurchaseOrder.CheckIfPOComplete(lngPurchaseOrderID))
        Assert.IsTrue(clsDbiPurchaseOrder.GetDataRow(lngPurchaseOrderID).PurchaseOrderIsClosed)

        clsDbiPurchaseOrderItem.UpdateReceivedQuantity()
        Assert.AreEqual(5, clsDbiPurchaseOrderItem.GetDataRow(lngFirstLineID).PurchaseOrderItemReceivedQty)
        Assert.IsFalse(clsGeneralMethods.CheckIfItemOrdered(CStr(lngItemID)))
    End Sub

    ' Receipts logged under an order's number (receive screen, handheld) complete it as well; an
    ' order short of one unit stays open.
    <Test>
    Public Sub ReceiptsLoggedUnderTheOrderNumberMarkItComplete()
        Dim lngLocationID As Long = Database.InsertLocation()
        Dim alngOrderIDs(1) As Long
        For i As Integer = 0 To 1
            Dim strPurchaseOrderNo As String = Database.NewName("PO")
            Dim lngItemID As Long = Database.InsertItem(Database.NewName("MC"))
            alngOrderIDs(i) = Database.InsertPurchaseOrder(strPurchaseOrderNo)
            clsDbiPurchaseOrderItem.Insert(alngOrderIDs(i), 4, lngItemID, 0, Now, 1D, Nothing, Nothing)
            Dim lngTrackingID As Long
            Database.InsertStock(lngItemID, lngLocationID, 4 - i, lngTrackingID)
            clsDbiInventoryReceive.Insert(Now, "admin", lngTrackingID, 4 - i, strPurchaseOrderNo, "Supplier", "", "")
        Next

        clsGeneralMethods.MarkCompletePurchaseOrders()

        Assert.IsTrue(clsDbiPurchaseOrder.GetDataRow(alngOrderIDs(0)).PurchaseOrderIsClosed)
        Assert.AreEqual("Complete", clsDbiPurchaseOrder.GetDataRow(alngOrderIDs(0)).PurchaseOrderStatus)
        Assert.IsFalse(clsDbiPurchaseOrder.GetDataRow(alngOrderIDs(1)).PurchaseOrderIsClosed)
    End Sub

End Class
