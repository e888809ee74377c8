''' <summary>
''' Items and stock: adding an item, its prices, moving and building stock, the low-stock list and
''' lookups that find nothing.
''' </summary>
<TestFixture>
Public Class InventoryTests

    ' Issuing, moving, checking out and receiving set a tracking row's quantity, then the stock
    ' record's total from what its tracking rows hold.
    <Test>
    Public Sub StockTotalIsWhatItsTrackingRowsHold()
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("ST"))
        Dim lngFirstID As Long
        Dim lngInventoryID As Long = Database.InsertStock(lngItemID, Database.InsertLocation(), 6, lngFirstID)
        clsDbiInventoryItemTracking.Insert(lngInventoryID, "", 1, 1, 4, "", 0)
        Assert.AreEqual(10, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))

        Assert.IsTrue(clsGeneralMethods.UpdateInventoryItemTrackingQty(lngFirstID, 2))
        Assert.IsTrue(clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID)))

        Assert.AreEqual(6, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
        Assert.AreEqual(6, clsDbiInventory.GetCurrentStockLevel(lngItemID))
        Assert.AreEqual(0, clsGeneralMethods.GetInventoryTotalQty(clsDbiInventory.Insert(0, 0, 0, 0, lngItemID, False, 0, 1, False)), "no tracking rows")
    End Sub

    <Test>
    Public Sub LookupsOfMissingRecordsGiveZeroOrEmpty()
        Dim strMissing As String = Database.NewName("NONE")
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("NS"))
        Dim intQty As Integer = 99
        Assert.AreEqual(0, clsDbiInventory.GetID(1, lngItemID, intQty))
        Assert.AreEqual(0, intQty)
        Assert.AreEqual(0, clsDbiInventory.GetLocationID(lngItemID, 1L))
        Assert.AreEqual(0, clsDbiJob.GetID(strMissing))
        Assert.AreEqual(0, clsGeneralMethods.getJobID(strMissing))
        Assert.AreEqual("", clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(-1))
        Assert.AreEqual(Guid.Empty, clsDbiRequestPicking.GetID(Guid.NewGuid, lngItemID))
        ' Stock kept on no pallet or lot is found under the pallet and lot with no name.
        Assert.AreEqual(1, clsGeneralMethods.getPalletID(strMissing))
        Assert.AreEqual(1, clsGeneralMethods.getLotID(""))
    End Sub

End Class
