''' <summary>
''' Sale orders: an order's lines, its total and what was picked.
''' </summary>
<TestFixture>
Public Class SalesTests

    ' The order screen adds the order and its lines; the pick screen records what was picked.
    <Test>
    Public Sub SaleOrderTotalFollowsItsLines()
        Dim strSaleOrderNo As String = Database.NewName("SO")
        Assert.IsTrue(clsDatabaseFunctions.SaleOrderInsert(strSaleOrderNo, Today, 0, "Leave at the gate", "", False, False))
        ' SaleOrderInsert returns only success, so the new order's ID is read back by its number.
        Dim lngSaleOrderID As Long = CLng(clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(strSaleOrderNo).Tables(0).Rows(0)("SaleOrderID"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("SOI"))
        Assert.IsTrue(clsDatabaseFunctions.SaleOrderItemInsert(lngSaleOrderID, lngItemID, 2, 10.5, 0))
        Assert.IsTrue(clsDatabaseFunctions.SaleOrderItemInsert(lngSaleOrderID, Database.InsertItem(Database.NewName("SOI")), 1, 4, 0))
        ' The total sums quantity times price over the lines: 2 × 10.5 + 1 × 4 = 25.
        Assert.AreEqual(25D, CDec(clsDatabaseFunctions.SaleOrderGetDataset(strSaleOrderNo, False).Tables(0).Rows(0)("SaleOrderTotal")))

        Dim lngLineID As Long = CLng(clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderIDAndItemID(lngSaleOrderID, lngItemID).Tables(0).Rows(0)("SaleOrderItemID"))
        ' Raising the first line to 3 moves the order total to 3 × 10.5 + 4 = 35.5 and the line
        ' total to 31.5; the picked quantity is kept as its own column on the line.
        Assert.IsTrue(clsDatabaseFunctions.SaleOrderItemQtyUpdate(lngLineID, 3))
        Assert.IsTrue(clsDatabaseFunctions.SaleOrderItemPickedQtyUpdate(lngLineID, 3))
        Assert.AreEqual(35.5D, CDec(clsDatabaseFunctions.SaleOrderGetDataset(strSaleOrderNo, False).Tables(0).Rows(0)("SaleOrderTotal")))
        ' Picks the line out of the order's two lines by ItemID.
        Dim drLine As DataRow = clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderID(lngSaleOrderID).Tables(0).Select("ItemID = " & lngItemID)(0)
        Assert.AreEqual(3, CInt(drLine("SaleOrderItemPickedQty")))
        Assert.AreEqual(31.5D, CDec(drLine("SaleOrderItemTotal")))
    End Sub

End Class
