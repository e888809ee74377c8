Public Class frmInventoryAddEdit

    ''' <summary>
    ''' Opened by frmReceiveItems when the item (gItemNo) has no stock record at the receiving site
    ''' (gSiteID): shows the site, offers its locations (the default location picked when it is one
    ''' of them), the quantity being received (gQuantity) and the start levels frmItemAddEdit gives
    ''' a new item's first stock record.
    ''' </summary>
    Private Sub frmInventoryAddEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            txtItemNo.Text = gItemNo
            txtQuantity.Value = gQuantity
            txtMinStockQty.Value = 1
            txtMaxStockQty.Value = 10
            txtReorderStockQty.Value = 5
            txtPackedQty.Value = 1
            Dim dsSite As DataSet = clsDatabaseFunctions.SiteBySiteIDGetDataset(gSiteID)
            If dsSite.Tables(0).Rows.Count > 0 Then txtLocation.Text = CStr(dsSite.Tables(0).Rows(0)("SiteName"))
            Dim dsLocation As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(gSiteID, True)
            cmbLocation.DataSource = dsLocation
            cmbLocation.ValueMember = "LocationID"
            cmbLocation.DisplayMember = "LocationName"
            cmbLocation.DataBind()
            Dim dsDefault As DataSet = clsDatabaseFunctions.DefaultGetDatasetByDefaultKey("Location")
            If dsDefault.Tables(0).Rows.Count > 0 AndAlso IsNumeric(dsDefault.Tables(0).Rows(0)("DefaultValue")) AndAlso _
                dsLocation.Tables(0).Select("LocationID = " & CLng(dsDefault.Tables(0).Rows(0)("DefaultValue"))).Length > 0 Then
                cmbLocation.Value = CLng(dsDefault.Tables(0).Rows(0)("DefaultValue"))
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub cmbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbLocation.InitializeLayout
        cmbLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Receives the quantity into the item's stock record at the location picked (gLocationID),
    ''' created first when there is none (its ID goes to gInventoryID), as the receive screen counts
    ''' it received once this closes.
    ''' </summary>
    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            Dim lngItemID As Long = clsDbiItem.GetID(gItemNo)
            gLocationID = CLng(Val(cmbLocation.Value))
            If lngItemID = 0 OrElse gLocationID = 0 Then
                MsgBox("The item or the location is not known.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            gInventoryID = clsDatabaseFunctions.InventoryGetID(lngItemID, gLocationID)
            If gInventoryID = 0 Then gInventoryID = clsDbiInventory.Insert(CInt(txtMinStockQty.Value), CInt(txtMaxStockQty.Value), CInt(txtReorderStockQty.Value), CInt(txtPackedQty.Value), lngItemID, False, 0, gLocationID, True)
            If CInt(txtQuantity.Value) > 0 Then
                Dim lngTrackingID As Long = clsGeneralMethods.InsertInventoryItemTracking(gInventoryID, False, False, False, False, "", 0, 0, "", CInt(txtQuantity.Value), 0)
                If lngTrackingID > 0 Then clsDatabaseFunctions.InventoryReceiveInsert(Date.Now, gFullName, lngTrackingID, CInt(txtQuantity.Value), "", "", "", "")
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub
End Class
