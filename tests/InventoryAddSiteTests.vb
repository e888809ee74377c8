''' <summary>
''' Inventory Add, as the receive screen opens it for an item the receiving site holds no stock of.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class InventoryAddSiteTests

    ' An item stocked only at another site's location (left in gLocationID by the receive screen):
    ' Inventory Add offers the receiving site's locations and makes the stock record at the one
    ' picked, holding the quantity received; the other site's stock stays as it was.
    <Test>
    Public Sub MakesTheStockRecordAtTheLocationPickedOfTheReceivingSite()
        Dim strItemNo As String = Database.NewName("IA22b")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngFirstLocationID As Long = Database.InsertLocation()
        Dim lngFirstInventoryID As Long = Database.InsertStock(lngItemID, lngFirstLocationID, 2)
        Dim lngSiteID As Long
        Database.InsertLocation(lngSiteID)
        Dim strBay As String = Database.NewName("Bay ")
        Dim lngLocationID As Long = clsDbiLocation.Insert(strBay, lngSiteID, True)
        gSiteID = lngSiteID
        gLocationID = lngFirstLocationID
        gItemNo = strItemNo
        gQuantity = 3

        Using frm As New frmInventoryAddEdit
            frm.Show()
            frm.cmbLocation.Text = strBay
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
        End Using

        Assert.AreEqual(lngLocationID, clsDbiInventory.GetLocationID(lngItemID, lngSiteID))
        Assert.AreEqual(3, clsDatabaseFunctions.ItemCheckQty(clsDbiInventory.GetInventoryID(lngItemID, lngSiteID)))
        Assert.AreEqual(2, clsDatabaseFunctions.ItemCheckQty(lngFirstInventoryID))
    End Sub

End Class
