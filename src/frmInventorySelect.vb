''' <summary>
''' Picks a stock row (item at a location) of the current site gSiteID. Select leaves it in gItemID,
''' gInventoryID and gLocationID; Exit leaves gItemID at 0. Opened from the job screen, the quantity
''' asked for is also taken from that stock row and issued to job gJobID.
''' </summary>
Public Class frmInventorySelect

    Private Sub frmInventorySelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gItemID = 0
        PopulateDG()
        txtItemNo.Focus()
    End Sub

    ''' <summary>
    ''' Active stock rows whose item number or description contains the filter text.
    ''' </summary>
    Private Sub PopulateDG()
        Try
            Dim strSQL As String = "SELECT iInventory.InventoryID, iInventory.ItemID, iInventory.LocationID, iItem.ItemNo, iItem.ItemDescription, " & _
                "iLocation.LocationName, iInventory.InventoryInStockQty FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
                "INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID WHERE ((iLocation.SiteID = @SiteID) OR (@SiteID = 0)) " & _
                "AND (ISNULL(iInventory.InventoryIsActive, 1) = 1) AND ((iItem.ItemNo LIKE @Filter) OR (iItem.ItemDescription LIKE @Filter)) " & _
                "ORDER BY iItem.ItemNo, iLocation.LocationName"
            dg.DataSource = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, New SqlParameter("@SiteID", gSiteID), _
                                                     New SqlParameter("@Filter", "%" & txtItemNo.Text & "%"))
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("LocationID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("LocationName").Header.Caption = "Location"
        dg.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Header.Caption = "In Stock"
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
    End Sub

    Private Sub dg_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dg.DoubleClickRow
        SelectInventory()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Key
            Case "Select"
                SelectInventory()
            Case "Exit"
                Me.Close()
        End Select
    End Sub

    Private Sub SelectInventory()
        If dg.ActiveRow Is Nothing Then
            MessageBox.Show("Select an Item")
            Exit Sub
        End If
        gItemID = CLng(dg.ActiveRow.Cells("ItemID").Value)
        gInventoryID = CLng(dg.ActiveRow.Cells("InventoryID").Value)
        gLocationID = CLng(dg.ActiveRow.Cells("LocationID").Value)

        ' Opened from the job screen (a modal dialog, so still open), the pick goes to its job; the
        ' screen open in the main window tells nothing of that (the remove screen opens this too).
        If gJobID > 0 AndAlso Application.OpenForms.OfType(Of frmJobAddEdit)().Any() Then
            Me.TopMost = False
            Dim frmQuantity As New frmQuantityDialog
            frmQuantity.ShowDialog()
            If g_intQuantity <= 0 Then Exit Sub
            If Not frmJobPickList.IssueToJob(gInventoryID, gItemID, "", g_intQuantity, "Job items add") Then
                MessageBox.Show("Not enough stock in one place at this location for:" & vbCrLf & dg.ActiveRow.Cells("ItemNo").Value.ToString, _
                                "Inventory Select", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

End Class
