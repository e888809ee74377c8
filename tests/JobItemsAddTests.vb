''' <summary>
''' The job screen's Items > Add: the quantity asked for is issued from the stock row picked.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class JobItemsAddTests

    ' Add of 2 from 3 in stock leaves 1 and lists the item on the job; 5 is refused; a Return of 1
    ' then leaves 2.
    <Test>
    Public Sub AddIssuesFromTheStockRowAndRefusesMoreThanItHolds()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim strItemNo As String = Database.NewName("h22a JI ")
        Dim lngInventoryID As Long = Database.InsertStock(Database.InsertItem(strItemNo), lngLocationID, 3)
        ' The same lngSiteID that InsertLocation was given becomes gSiteID, so the stock location
        ' and the job screen's site agree. gSiteID, gJobID and gUserID are all set before the
        ' Using block builds the screen.
        gSiteID = lngSiteID
        gJobID = Database.InsertJob(Database.NewName("h22a J"))
        ' Takes the UserID from the first row returned for admin. An empty result would throw at
        ' Rows(0) before any screen opens.
        gUserID = CLng(clsDatabaseFunctions.UsersGetDataset("admin", "", True).Tables(0).Rows(0)("UserID"))

        Using frm As New frmJobAddEdit
            frm.Show()
            ' Items is clicked before the first Add, and the grid read from frm.dg afterwards is
            ' the one this pane shows.
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Items").PerformClick()
            ' An empty list means no message box came up. Stock drops from 3 to 1.
            CollectionAssert.IsEmpty(AddItem(frm, strItemNo, 2))
            Assert.AreEqual(1, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
            Dim dgvItems As DataGridView = ScreenTests.ShownGrid(frm.dg)
            Assert.AreEqual(1, dgvItems.Rows.Count)
            Assert.AreEqual(strItemNo, dgvItems.Rows(0).Cells("ItemNo").Value)
            Assert.AreEqual(2, CInt(dgvItems.Rows(0).Cells("JobItemQty").Value))

            ' Only 1 is left on the stock row, so asking for 5 brings up the refusal message, and
            ' the stock row stays at 1.
            CollectionAssert.AreEqual({"Inventory Select: Not enough stock in one place at this location for:" & vbCrLf & strItemNo}, AddItem(frm, strItemNo, 5))
            Assert.AreEqual(1, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)

            ' The return list opens on its own dialog. Its first row gets Return Qty 1, then
            ' Return and Exit are clicked in that order, which puts stock back from 1 to 2.
            Dialogs.During(AddressOf ScreenTests.BarButton(frm.UltraExplorerBar1, "Return").PerformClick, _
                           Sub(dlg)
                               Dim frmReturn As frmJobReturnList = CType(dlg, frmJobReturnList)
                               frmReturn.dg.Rows(0).Cells("Return Qty").Value = 1
                               ScreenTests.BarButton(frmReturn.UltraExplorerBar1, "Return").PerformClick()
                               ScreenTests.BarButton(frmReturn.UltraExplorerBar1, "Exit").PerformClick()
                           End Sub)
            Assert.AreEqual(2, clsDbiInventory.GetDataRow(lngInventoryID).InventoryInStockQty)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Items > Add on the job screen: picks the item's stock row, asks intQty and leaves the picker
    ''' if it stays open; returns the messages shown.
    ''' </summary>
    Private Shared Function AddItem(ByVal frm As frmJobAddEdit, ByVal strItemNo As String, ByVal intQty As Integer) As List(Of String)
        ' Each dialog raised during the Add is handled by its type: the picker, then the quantity
        ' box, then any message box. The list Dialogs.During returns is what the test asserts on.
        Return Dialogs.During(AddressOf ScreenTests.BarButton(frm.UltraExplorerBar1, "Add").PerformClick, _
                              Sub(dlg)
                                  If TypeOf dlg Is frmInventorySelect Then
                                      Dim frmSelect As frmInventorySelect = CType(dlg, frmInventorySelect)
                                      frmSelect.txtItemNo.Text = strItemNo
                                      frmSelect.btnSearch.PerformClick()
                                      ScreenTests.BarButton(frmSelect.UltraExplorerBar1, "Select").PerformClick()
                                      ' Select may already have closed the picker. Exit is clicked
                                      ' only if it is still open, since clicking on a disposed
                                      ' form would fail.
                                      If Not frmSelect.IsDisposed Then ScreenTests.BarButton(frmSelect.UltraExplorerBar1, "Exit").PerformClick()
                                  ElseIf TypeOf dlg Is frmQuantityDialog Then
                                      CType(dlg, frmQuantityDialog).txtQty.Value = intQty
                                      CType(dlg, frmQuantityDialog).btnOK.PerformClick()
                                  Else
                                      ' Any other dialog is taken as a message box and dismissed
                                      ' with OK. Its text ends up in the returned list, as with
                                      ' the refused 5.
                                      Dialogs.Click(dlg, "OK")
                                  End If
                              End Sub)
    End Function

End Class
