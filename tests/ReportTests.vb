''' <summary>
''' The data the reports print: stock by site, location and quantity, one item's stock, and the
''' serial stocktake's discrepancies.
''' </summary>
<TestFixture>
Public Class ReportTests

    ''' <summary>
    ''' Three stock rows at one site: 2 and 20 in the first bay and 7 in the second. "&lt;5" keeps
    ''' only the 2, and "&gt;=7" keeps both 20 and 7, so the boundary counts.
    ''' </summary>
    <Test>
    Public Sub InventoryReportsFilterBySiteLocationAndQuantity()
        ' Left unset and handed to InsertLocation; the second bay and the site-name lookup then
        ' use the value it holds afterwards, so all three rows land on one site.
        Dim lngSiteID As Long
        Dim lngFirstID As Long = Database.InsertLocation(lngSiteID)
        Dim lngSecondID As Long = clsDbiLocation.Insert(Database.NewName("Bay "), lngSiteID, True)
        Dim strItemNo As String = Database.NewName("RP")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngInventoryID As Long = Database.InsertStock(lngItemID, lngFirstID, 2)
        ' Adds a second tracking row to the first item's stock; the item report below still
        ' returns a single row for that item.
        clsDbiInventoryItemTracking.Insert(lngInventoryID, "", 1, 1, 0, "", 0)
        Database.InsertStock(Database.InsertItem(Database.NewName("RP")), lngFirstID, 20)
        Database.InsertStock(Database.InsertItem(Database.NewName("RP")), lngSecondID, 7)
        Dim strSite As String = clsGeneralMethods.getSiteName(lngSiteID)
        ' gCategory is shared application state, reset so the counts do not depend on what an
        ' earlier test left in it.
        ApplicationVariables.gCategory = ""

        Assert.AreEqual(3, clsDbiInventory.GetDataSet(strSite, "", "").Tables(0).Rows.Count)
        Assert.AreEqual(2, clsDbiInventory.GetDataSet(strSite, clsGeneralMethods.getLocationName(lngFirstID), "").Tables(0).Rows.Count)
        Dim dtLow As DataTable = clsDbiInventory.GetDataSet(strSite, "", "<5").Tables(0)
        Assert.AreEqual(1, dtLow.Rows.Count)
        Assert.AreEqual(strItemNo, dtLow.Rows(0)("ItemNo"))
        Assert.AreEqual(2, clsDbiInventory.GetDataSet(strSite, "", ">=7").Tables(0).Rows.Count)
        ' Quantity text that is no comparison filters nothing, so all three rows come back.
        Assert.AreEqual(3, clsDbiInventory.GetDataSet(strSite, "", "many").Tables(0).Rows.Count, "not a quantity filter")
        Assert.AreEqual(1, clsDbiInventory.GetDataSetItemReport(strItemNo, strSite, "").Tables(0).Rows.Count, "only tracking rows holding stock")
    End Sub

    ' Serial stocktake discrepancies: a serial scanned where it is not in stock, and one in stock
    ' that was not scanned; a serial scanned where it is in stock is no discrepancy.
    <Test>
    Public Sub DiscrepancyReportListsSerialsNotInStockAndNotScanned()
        Dim strScanned As String = Database.NewName("SN")
        Dim strNotScanned As String = Database.NewName("SN")
        Dim strNotInStock As String = Database.NewName("SN")
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(Database.NewName("DS")), Database.InsertLocation(), 1, , strScanned)
        clsDbiInventoryItemTracking.Insert(lngInventoryID, strNotScanned, 1, 1, 1, "", 0)
        ' Both scans belong to stocktake ST1 and the same stock row: one serial is in stock, the
        ' other is in no stock.
        clsDbiSerialStocktake.Insert("ST1", Now, lngInventoryID, strScanned, Nothing, "PC", True)
        clsDbiSerialStocktake.Insert("ST1", Now, lngInventoryID, strNotInStock, Nothing, "PC", True)
        ' Sets the report period to today, the day the scans above are stamped with.
        ApplicationVariables.gFromDate = Today
        ApplicationVariables.gToDate = Today

        Dim dtReport As DataTable = clsDbiSerialStocktake.GetReportDataset().Tables(0)

        ' Scanned and in stock gives no row; the other two serials each have a row, read at index
        ' 0.
        Assert.AreEqual(0, dtReport.Select("SerialNumber = '" & strScanned & "'").Length)
        Assert.AreEqual("Not scanned", dtReport.Select("SerialNumber = '" & strNotScanned & "'")(0)("Discrepancy"))
        Assert.AreEqual("Not in stock", dtReport.Select("SerialNumber = '" & strNotInStock & "'")(0)("Discrepancy"))
    End Sub

End Class
