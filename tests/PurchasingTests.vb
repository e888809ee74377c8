''' <summary>
''' Purchasing and receiving: placing an order, stock received into its tracking rows, serial numbers
''' received once, and an order closing once everything on it has come in.
''' </summary>
<TestFixture>
Public Class PurchasingTests

    ' The order screen saves the order and reads it back by number; Auto PO adds its lines and
    ' marks it e-mailed.
    <Test>
    Public Sub PlacedPurchaseOrderHoldsItsLineAndIsMarkedEmailed()
        Dim strPurchaseOrderNo As String = Database.NewName("PO")
        Assert.IsTrue(clsDatabaseFunctions.PurchaseOrderInsert(strPurchaseOrderNo, Today, Today.AddDays(7), "Auto Created", 0, "Supplier", "", "", "", "", "", "", False))
        Dim lngPurchaseOrderID As Long = CLng(clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(strPurchaseOrderNo, False).Tables(0).Rows(0)("PurchaseOrderID"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("POI"))
        Assert.IsTrue(clsDatabaseFunctions.PurchaseOrderItemInsert(lngPurchaseOrderID, lngItemID, 12, 0))
        Assert.IsTrue(clsDatabaseFunctions.PurchaseOrderUpdateStatus(lngPurchaseOrderID, "Emailed"))

        Dim dtLines As DataTable = clsDatabaseFunctions.PurchaseOrderItemGetDatasetByPurchaseOrderID(lngPurchaseOrderID).Tables(0)
        Assert.AreEqual(1, dtLines.Rows.Count)
        Assert.AreEqual(lngItemID, CLng(dtLines.Rows(0)("ItemID")))
        Assert.AreEqual(12, CInt(dtLines.Rows(0)("PurchaseOrderItemQty")))
        Assert.AreEqual("Emailed", clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderID(lngPurchaseOrderID).Tables(0).Rows(0)("PurchaseOrderStatus"))
        Assert.IsTrue(clsGeneralMethods.CheckIfItemOrdered(CStr(lngItemID)))
    End Sub

    ' The receive screen: the same item received twice goes onto one tracking row and the stock
    ' total follows; a serial number still in stock is not received again.
    <Test>
    Public Sub ReceivedStockJoinsItsTrackingRowButASerialInStockIsRefused()
        Dim lngInventoryID As Long = clsDbiInventory.Insert(0, 0, 0, 0, Database.InsertItem(Database.NewName("RC")), False, 0, Database.InsertLocation(), True)
        Dim lngFirstID As Long = clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, False, False, False, False, "", 1, 1, "", 5, 0)
        Dim lngSecondID As Long = clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, False, False, False, False, "", 1, 1, "", 3, 0)
        clsDbiInventoryReceive.Insert(Now, "admin", lngSecondID, 3, "", "Supplier", "", "Received.")
        Assert.Greater(lngFirstID, 0)
        Assert.AreEqual(lngFirstID, lngSecondID)
        Assert.AreEqual(8, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)

        Dim strSerial As String = Database.NewName("SN")
        Dim lngSerialInventoryID As Long = clsDbiInventory.Insert(0, 0, 0, 0, Database.InsertItem(Database.NewName("SR")), False, 0, Database.InsertLocation(), True)
        Assert.Greater(clsGeneralMethods.InsertInventoryItemTracking(lngSerialInventoryID, True, False, False, False, strSerial, 1, 1, "", 1, 0), 0)
        Assert.IsTrue(clsDbiReceivedItem.Check(strSerial))
        Assert.AreEqual(0, clsGeneralMethods.InsertInventoryItemTracking(lngSerialInventoryID, True, False, False, False, strSerial, 1, 1, "", 1, 0))
        Assert.Greater(clsGeneralMethods.InsertInventoryItemTracking(lngSerialInventoryID, True, False, False, False, strSerial & "B", 1, 1, "", 1, 0), 0)
        Assert.AreEqual(2, clsDbiInventory.GetDataRow(lngSerialInventoryID).InventoryInStockQty)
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

    ' The new-order screen numbers orders from the stored counter: the first use hands out R1000000
    ' and leaves the next number stored, so each later order gets a number of its own.
    <Test, Apartment(System.Threading.ApartmentState.STA)>
    Public Sub NewOrderScreensNumberOrdersOneAfterAnotherFromTheFirst()
        Using cn As New SqlConnection(gConnectionString), cmd As New SqlCommand("DELETE FROM xConfigurations WHERE ConfigurationKey = @Key", cn)
            cmd.Parameters.AddWithValue("@Key", "PurchaseOrderNumber")
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        gPurchaseOrderID = 0
        For Each strExpected As String In {"R1000000", "R1000001", "R1000002"}
            Using frm As New frmPurchaseOrderAddEdit
                frm.Show()
                Assert.AreEqual(strExpected, frm.txtPONo.Text)
            End Using
        Next
    End Sub

End Class
