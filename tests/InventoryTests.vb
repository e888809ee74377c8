''' <summary>
''' Items and stock: adding an item, its prices, moving and building stock, the low-stock list and
''' lookups that find nothing.
''' </summary>
<TestFixture>
Public Class InventoryTests

    ' The item screen's save of a new item: the item, then its first stock record at the default
    ' location on the pallet and lot with no name.
    <Test>
    Public Sub NewItemIsFoundByItsBarcodeAndStockedAtTheDefaultLocation()
        Dim strItemNo As String = Database.NewName("NI")
        ' The second argument is the item number wrapped in asterisks, the barcode form that the
        ' GetID lookup further down is expected to resolve to this same item; the remaining
        ' positional values are those the item screen's save of a plain new item passes.
        Assert.IsTrue(clsDatabaseFunctions.ItemInsert(strItemNo, "*" & strItemNo & "*", "", "", "Widget", "", 1, 1, 0, "", 0, "", False, False, False, False, _
                                                      False, False, False, "Each", "", 0, 0, 0, "", 0, "", "Standard", 1, False))
        Dim lngItemID As Long = clsDbiItem.GetID(strItemNo)
        Dim lngLocationID As Long = clsDbxDefaults.GetLocation()
        ' The ID returned here is what ties the tracking row below to this stock record, so the
        ' record must exist before its tracking row is inserted.
        Dim lngInventoryID As Long = clsDbiInventory.Insert(1, 10, 5, 1, lngItemID, False, 0, lngLocationID, True)
        ' Pallet and lot are looked up by the empty name; the lookups test below expects that name
        ' to give ID 1, so the stock sits on pallet 1 and lot 1.
        clsDbiInventoryItemTracking.Insert(lngInventoryID, "", clsDbiPallet.GetID(""), clsDbiLot.GetID(""), 0, "", 0)

        ' Looking the item up by its barcode, asterisks included, must give the same ID that the
        ' plain item number gave.
        Assert.AreEqual(lngItemID, clsDbiItem.GetID("*" & strItemNo & "*"))
        ' After one save there is exactly one location for the item, and it is the default
        ' location.
        Dim dtLocations As DataTable = clsDbiInventory.GetLocations(strItemNo).Tables(0)
        Assert.AreEqual(1, dtLocations.Rows.Count)
        Assert.AreEqual(lngLocationID, CLng(dtLocations.Rows(0)("LocationID")))
        Assert.AreEqual(1, clsDatabaseFunctions.ItemGetDataset(strItemNo, "", "", "", "", "", False).Tables(0).Rows.Count)
    End Sub

    ' Each save of the item screen makes the earlier prices not effective and adds the new one.
    <Test>
    Public Sub SavingNewPricesKeepsOnlyTheNewestEffectiveAndCostsIt()
        Dim strItemNo As String = Database.NewName("PR")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        ' Two saves in a row: after the second, the price saved first (cost 5, sale 8) is no
        ' longer effective, and the one saved second (cost 6, sale 9) is.
        SavePrice(lngItemID, 5, 8)
        SavePrice(lngItemID, 6, 9)

        Dim dtPrices As DataTable = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(lngItemID).Tables(0)
        Assert.AreEqual(2, dtPrices.Rows.Count)
        ' The test relies on the dataset listing the effective, newest price first and the older
        ' one after it.
        Assert.IsTrue(CBool(dtPrices.Rows(0)("ItemPriceEffective")))
        Assert.IsFalse(CBool(dtPrices.Rows(1)("ItemPriceEffective")))
        ' With only the second price effective, the second argument picks the figure: -1 gives its
        ' cost (6) and 0 gives its sale price (9).
        Assert.AreEqual(6D, clsDbiItem.GetCost(strItemNo, -1))
        Assert.AreEqual(9D, clsDbiItem.GetCost(strItemNo, 0))
    End Sub

    ''' <summary>
    ''' Does what the item screen's save does: every existing price row is switched off first, and
    ''' the new one is then inserted with the effective flag True. On the first call there are no
    ''' rows, so the loop does nothing.
    ''' </summary>
    Private Shared Sub SavePrice(ByVal lngItemID As Long, ByVal dblCost As Double, ByVal dblSalePrice As Double)
        For Each drPrice As DataRow In clsDatabaseFunctions.ItemPriceGetDatasetByItemID(lngItemID).Tables(0).Rows
            clsDatabaseFunctions.ItemPriceUpdate(CLng(drPrice("ItemPriceID")), False)
        Next
        clsDatabaseFunctions.ItemPriceInsert(lngItemID, Today, dblCost, dblCost, dblSalePrice, 0, 0, 0, 0, 0, True)
    End Sub

    <Test>
    Public Sub LowStockListHasItemsAtOrBelowTheirMinimumOnly()
        ' Every item name starts with this prefix, so passing it to the low-stock query keeps the
        ' list to these four items.
        Dim strPrefix As String = Database.NewName("LS")
        Dim strSupplier As String = Database.NewName("Supplier ")
        clsDatabaseFunctions.CompanyInsert("SUP", strSupplier, "", True, "", clsDatabaseFunctions.CompanyTypeGetIDByName("Supplier"), "")
        Dim lngSupplierID As Long = clsDatabaseFunctions.CompanyGetIDByName(strSupplier, "Supplier")
        Dim lngLocationID As Long = Database.InsertLocation()
        ' Each case is a name suffix, then a quantity, a minimum and a third level, given to
        ' InsertStock's third, sixth and seventh parameters. Below (2 against 5) and AtMin (5
        ' against 5) are expected on the list, Above (6 against 5) is not, and NoLevels (0 against
        ' 0) is not either, even though zero is not above zero.
        For Each astrCase As String() In {New String() {"Below", "2", "5", "20"}, New String() {"AtMin", "5", "5", "20"}, _
                                          New String() {"Above", "6", "5", "20"}, New String() {"NoLevels", "0", "0", "0"}}
            clsDatabaseFunctions.ItemInsert(strPrefix & astrCase(0), "", "", "", "Item " & astrCase(0), "", 1, 1, 0, "", lngSupplierID, strSupplier, _
                False, False, False, False, False, False, False, "Each", "", 0, 0, 0, "", 0, "", "Standard", 1, False)
            Database.InsertStock(clsDbiItem.GetID(strPrefix & astrCase(0)), lngLocationID, CInt(astrCase(1)), , , CInt(astrCase(2)), CInt(astrCase(3)))
        Next

        Dim lstListed As New List(Of String)
        For Each drLow As DataRow In clsDatabaseFunctions.ItemLowStockGetDataset(strPrefix, "", "", "").Tables(0).Rows
            lstListed.Add(CStr(drLow("ItemNo")))
            ' Every listed row must carry the name of the supplier that each item was inserted
            ' with.
            Assert.AreEqual(strSupplier, drLow("CompanyName"))
        Next
        ' The order of the rows is not relied on; sorting makes the comparison independent of it.
        lstListed.Sort()
        CollectionAssert.AreEqual(New String() {strPrefix & "AtMin", strPrefix & "Below"}, lstListed)
    End Sub

    ' The move screen: the moved quantity leaves its tracking row, joins the item's stock record at
    ' the new location on a tracking row of its own, and both totals are worked out again from
    ' their tracking rows.
    <Test>
    Public Sub MovedStockLeavesOneLocationAndJoinsTheStockAtTheOther()
        Dim strItemNo As String = Database.NewName("MV")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngSiteID As Long
        Dim lngFromID As Long = Database.InsertLocation(lngSiteID)
        Dim lngToID As Long = clsDbiLocation.Insert(Database.NewName("Bay "), lngSiteID, True)
        Dim lngFromInventoryID As Long = Database.InsertStock(lngItemID, lngFromID, 10)
        ' The destination record already exists before the move. Its one tracking row, holding 2,
        ' sits on a new pallet, so pallet 1 and lot 1 have no row there yet.
        Dim lngToInventoryID As Long = clsDbiInventory.Insert(0, 0, 0, 0, lngItemID, False, 2, lngToID, True)
        clsDbiInventoryItemTracking.Insert(lngToInventoryID, "", clsDbiPallet.Insert(Database.NewName("Pallet ")), 1, 2, "", 0)

        ' The source's tracking row is the one on pallet 1 and lot 1 with no serial number and no
        ' date code, which is where InsertStock put the 10.
        Dim drFrom As DataRow = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(lngFromInventoryID, "", 1, 1, "").Tables(0).Rows(0)
        ' 10 - 4 = 6 stays on the source's tracking row.
        clsGeneralMethods.UpdateInventoryItemTrackingQty(CLng(drFrom("InventoryItemTrackingID")), CInt(drFrom("Quantity")) - 4)
        ' The stock record's total is worked out again from its tracking rows, so it follows the
        ' row just changed.
        clsGeneralMethods.UpdateInventoryTotalQty(lngFromInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngFromInventoryID))
        ' Looking up by item, site and location finds the existing destination record, so the
        ' moved stock joins it rather than starting a new record.
        Assert.AreEqual(lngToInventoryID, CLng(clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(lngItemID, lngSiteID, lngToID).Tables(0).Rows(0)("InventoryID")))
        ' No tracking row matches pallet 1 and lot 1 at the destination, so the moved 4 is
        ' inserted as a row of its own rather than added to one.
        Assert.AreEqual(0, clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(lngToInventoryID, "", 1, 1, "").Tables(0).Rows.Count)
        Assert.IsTrue(clsDatabaseFunctions.InventoryItemTrackingInsert(lngToInventoryID, "", 1, 1, "", 4, 0))
        clsGeneralMethods.UpdateInventoryTotalQty(lngToInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngToInventoryID))

        ' Worked through: the source is 10 - 4 = 6, the destination is 2 + 4 = 6, and the item as
        ' a whole is 6 + 6 = 12, the same as the 10 + 2 before the move.
        Assert.AreEqual(6, clsDatabaseFunctions.ItemCheckQty(lngFromInventoryID))
        Assert.AreEqual(6, clsDatabaseFunctions.ItemCheckQty(lngToInventoryID))
        Assert.AreEqual(12, clsDbiInventory.GetCurrentStockLevel(lngItemID))
        Assert.AreEqual(2, clsDbiInventory.GetLocations(strItemNo).Tables(0).Rows.Count)
    End Sub

    <Test>
    Public Sub BuildingKitsUsesUpComponentsAndStopsWhenOneIsShort()
        Dim lngKitID As Long = Database.InsertItem(Database.NewName("KIT"))
        Dim lngPartID As Long = Database.InsertItem(Database.NewName("PART"))
        Assert.IsTrue(clsDatabaseFunctions.AssemblyKitItemInsert(lngKitID, lngPartID, 2))
        Dim lngLocationID As Long = Database.InsertLocation()
        Dim lngPartTrackingID As Long
        ' The tracking row's ID comes back through this argument, so the tracking row's quantity
        ' can be checked next to the record's.
        Dim lngPartInventoryID As Long = Database.InsertStock(lngPartID, lngLocationID, 10, lngPartTrackingID)
        Dim lngKitInventoryID As Long = Database.InsertStock(lngKitID, lngLocationID, 1)

        ' Each kit takes 2 parts. Building 3 uses 6 of the 10 parts, leaving 4, and takes the kit
        ' stock from 1 to 4.
        Assert.AreEqual("3 kit(s) was built.", clsDatabaseFunctions.BuildKit(lngKitInventoryID, lngKitID, 3))
        Assert.AreEqual(4, clsDatabaseFunctions.ItemCheckQty(lngPartInventoryID))
        Assert.AreEqual(4, clsDatabaseFunctions.GetInventoryItemTrackingQty(lngPartTrackingID))
        Assert.AreEqual(4, clsDatabaseFunctions.ItemCheckQty(lngKitInventoryID))

        ' A second build of 3 would need 6 parts, but only 4 are left, so the build is refused and
        ' no quantity changes.
        Assert.AreEqual("Not enough item to build 3 kit(s).", clsDatabaseFunctions.BuildKit(lngKitInventoryID, lngKitID, 3))
        Assert.AreEqual(4, clsDatabaseFunctions.ItemCheckQty(lngPartInventoryID))
        Assert.AreEqual(4, clsDatabaseFunctions.ItemCheckQty(lngKitInventoryID))
    End Sub

    ' The build screen's Availability tab lists the stock of each part, wherever its site and location
    ' numbers differ.
    <Test, Apartment(System.Threading.ApartmentState.STA)>
    Public Sub BuildScreenListsThePartsStock()
        Dim lngKitID As Long = Database.InsertItem(Database.NewName("KIT"))
        Dim lngPartID As Long = Database.InsertItem(Database.NewName("PART"))
        Assert.IsTrue(clsDatabaseFunctions.AssemblyKitItemInsert(lngKitID, lngPartID, 2))
        Dim lngSiteID As Long
        Database.InsertLocation(lngSiteID)
        Dim lngLocationID As Long = clsDbiLocation.Insert(Database.NewName("Bay "), lngSiteID, True)
        ' If the new bay's ID happens to equal the site's ID, another bay is made, so the part is
        ' stocked at a location whose number differs from its site's.
        If lngLocationID = lngSiteID Then lngLocationID = clsDbiLocation.Insert(Database.NewName("Bay "), lngSiteID, True)
        Database.InsertStock(lngPartID, lngLocationID, 10)
        ' Both globals are set to the kit's ID before the screen is created.
        gItemID = lngKitID
        gAssemblyKitID = lngKitID
        Using frm As New frmBuilt
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf frm.Show))
            ' The kit has exactly one part, stocked at one location, so the grid shows one row.
            Assert.AreEqual(1, ScreenTests.ShownGrid(frm.dgAvailable).Rows.Count)
            frm.Close()
        End Using
    End Sub

    <Test>
    Public Sub LookupsOfMissingRecordsGiveZeroOrEmpty()
        Dim strMissing As String = Database.NewName("NONE")
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("NS"))
        ' The value starts at 99 so that the assertion below shows the lookup writes 0 back
        ' through this argument when nothing is found.
        Dim intQty As Integer = 99
        Assert.AreEqual(0, clsDbiInventory.GetID(1, lngItemID, intQty))
        Assert.AreEqual(0, intQty)
        Assert.AreEqual(0, clsDbiInventory.GetLocationID(lngItemID, 1L))
        Assert.AreEqual(0, clsDatabaseFunctions.InventoryGetID(lngItemID, 1))
        Assert.AreEqual(0, clsDbiJob.GetID(strMissing))
        Assert.AreEqual(0, clsGeneralMethods.getJobID(strMissing))
        ' No purchase order has the ID -1, so the lookup gives the empty string.
        Assert.AreEqual("", clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(-1))
        ' A fresh Guid matches no pick request, so the lookup gives Guid.Empty.
        Assert.AreEqual(Guid.Empty, clsDbiRequestPicking.GetID(Guid.NewGuid, lngItemID))
        ' Stock kept on no pallet or lot is found under the pallet and lot with no name.
        Assert.AreEqual(1, clsGeneralMethods.getPalletID(strMissing))
        Assert.AreEqual(1, clsGeneralMethods.getLotID(""))
    End Sub

End Class
