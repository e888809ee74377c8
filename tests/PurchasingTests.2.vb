''' <summary>
''' Placing a purchase order through the members of clsDatabaseFunctions that are not in the build
''' yet (clsDatabaseFunctions.11).
''' </summary>
Partial Public Class PurchasingTests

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

End Class
