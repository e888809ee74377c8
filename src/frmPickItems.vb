Imports CyrofenInventoryBusinessFramework.DatabaseAndGeneralData
Imports CyrofenInventoryBusinessFramework.GeneralMethods
Imports CyrofenInventoryBusinessFramework.ApplicationVariables

Public Class frmPickItems

    'Handle events from clsPosHardware
    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    'Handle events on this form

    Private Sub ReceivedData(ByVal strReceivedData As String)
    End Sub

    Private Sub frmPickItems_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the scanner opened in Load.
        scScanner.Unload()
    End Sub

    Private Sub frmPickItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateSaleOrderNoCombo()
        scScanner.Load(2000)
    End Sub


    Public Sub PopulateSaleOrderNoCombo()

        Try

            Dim sdsSource As DataSet = SaleOrderGetDataset("", False)

            ' With no orders the combo stays unbound.
            If sdsSource.Tables(0).Rows.Count > 0 Then
                cmbSaleOrderNo.DataSource = sdsSource
                cmbSaleOrderNo.ValueMember = "SaleOrderID"
                cmbSaleOrderNo.DisplayMember = "SaleOrderNo"
                cmbSaleOrderNo.DataBind()
            End If


        Catch ex As Exception
            MsgBox("PopulateSaleOrderNoCombo " & ex.Message)
        End Try


    End Sub


    Private Sub cmbSaleOrderNo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSaleOrderNo.InitializeLayout

        ' Columns are hidden by position, so the order number must stay the second column of the
        ' dataset.
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Sale Order No"
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(2).Hidden = True
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(3).Hidden = True
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(4).Hidden = True
        cmbSaleOrderNo.DisplayLayout.Bands(0).Columns(5).Hidden = True

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnGenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        ' The report viewer reads the report path from this global, so it is set before the viewer
        ' is created.
        gRptFileName = "\Reports\rptPickList.rpt"
        Dim f As New frmReportsViewer
        f.ShowDialog()
    End Sub

    Private Sub cmbSaleOrderNo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSaleOrderNo.ValueChanged
        Dim longSaleOrderID As Long = cmbSaleOrderNo.Value
        ' gSaleOrderID is the order that Commit updates, so it must be set before any pick is
        ' committed.
        gSaleOrderID = longSaleOrderID
        PopulateSaleOrderItemDg(longSaleOrderID)

    End Sub


    Public Sub PopulateSaleOrderItemDg(ByVal longSaleOrderID As Long)

        Try

            Dim sdsItems As DataSet = SaleOrderItemGetDatasetBySaleOrderID(longSaleOrderID)
            ' With no items, the grid keeps the previous order's rows and btnGenerate keeps its
            ' previous state.
            If sdsItems.Tables(0).Rows.Count > 0 Then
                dgSaleOrderItem.DataSource = sdsItems
                btnGenerate.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("PopulateSaleOrderItemDg " & ex.Message)
        End Try

    End Sub

    Private Sub dgSaleOrderItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSaleOrderItem.DoubleClick

        If dgSaleOrderItem.ActiveRow Is Nothing Then Exit Sub

        ' frmSelectQuantity works from these globals, so they are set before the dialog opens.
        ApplicationVariables.gItemID = dgSaleOrderItem.ActiveRow.Cells("ItemID").Value
        ApplicationVariables.gItemNo = dgSaleOrderItem.ActiveRow.Cells("ItemNo").Value

        Dim f As New frmSelectQuantity
        f.ShowDialog()

        ' Refreshes after the dialog closes, whatever way it was closed.
        PopulatePickItemDg()

    End Sub

    Private Sub dgSaleOrderItem_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgSaleOrderItem.InitializeLayout

        dgSaleOrderItem.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)
        ' Column indexes assume a fixed column order; Item No and Qty must stay at positions 3 and
        ' 5.
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(1).Hidden = True
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(2).Hidden = True
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Item No"
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(3).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(4).Hidden = True
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(5).Header.Caption = "Qty"
        dgSaleOrderItem.DisplayLayout.Bands(0).Columns(5).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
    End Sub

    Public Sub PopulatePickItemDg()

        Try


            ' DataSource is set in both branches so an empty result clears the grid; Commit is
            ' enabled only while pending picks exist.
            Dim sdsTempPickItems As DataSet = iTempPickGetDataset()
            If sdsTempPickItems.Tables(0).Rows.Count > 0 Then
                dgPickItem.DataSource = sdsTempPickItems
                btnCommit.Enabled = True
            Else
                dgPickItem.DataSource = sdsTempPickItems
                btnCommit.Enabled = False
            End If

        Catch ex As Exception
            MsgBox("PopulatePickItemDg " & ex.Message)
        End Try

    End Sub

    Private Sub dgPickItem_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgPickItem.InitializeLayout
        dgPickItem.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)
        dgPickItem.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dgPickItem.DisplayLayout.Bands(0).Columns(1).Hidden = True
        dgPickItem.DisplayLayout.Bands(0).Columns(2).Hidden = True
        dgPickItem.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Item No"
        dgPickItem.DisplayLayout.Bands(0).Columns(3).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgPickItem.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Selected Qty"
        dgPickItem.DisplayLayout.Bands(0).Columns(4).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgPickItem.DisplayLayout.Bands(0).Columns(5).Header.Caption = "Backorder Qty"
        dgPickItem.DisplayLayout.Bands(0).Columns(5).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Try

            ' Removes every row in iTempPick, not only the picks for the chosen order.
            DeleteTable("DELETE FROM iTempPick")
            PopulatePickItemDg()

        Catch ex As Exception
            MsgBox("btnClear_Click: " & ex.Message)
        End Try

    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click

        Try

            Dim lngInventoryItemTrackingID As Long
            Dim lngItemID As Long
            Dim intTempBackOrderQty As Integer
            Dim intTempPickQty As Integer
            Dim intCurrentQty As Integer
            Dim lngSaleOrderItemID As Long
            Dim lngCurrentSaleOrderQty As Long
            Dim lngCurrentPickQty As Long
            Dim sdsSourceSaleOrderItem As DataSet

            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgPickItem.Rows
                lngItemID = row.Cells("ItemID").Value
                lngInventoryItemTrackingID = row.Cells("InventoryItemTrackingID").Value
                intTempPickQty = row.Cells("TempPickQty").Value
                intTempBackOrderQty = row.Cells("TempBackOrderQty").Value

                intCurrentQty = GetInventoryItemTrackingQty(lngInventoryItemTrackingID)
                ' Stock is read and then written back as current minus pick, for example 10 on
                ' hand and 3 picked leaves 7; nothing here prevents the result going below zero.
                UpdateInventoryItemTrackingQty(lngInventoryItemTrackingID, intCurrentQty - intTempPickQty)

                sdsSourceSaleOrderItem = SaleOrderItemGetDatasetBySaleOrderIDAndItemID(gSaleOrderID, lngItemID)
                ' Takes the first matching sale order item only; if none matches, indexing Rows(0)
                ' throws and the catch reports it, but updates already written for earlier rows
                ' stay, since nothing is rolled back.
                lngSaleOrderItemID = sdsSourceSaleOrderItem.Tables(0).Rows(0).Item("SaleOrderItemID")
                lngCurrentSaleOrderQty = sdsSourceSaleOrderItem.Tables(0).Rows(0).Item("SaleOrderItemQty")
                lngCurrentPickQty = sdsSourceSaleOrderItem.Tables(0).Rows(0).Item("SaleOrderItemPickedQty")
                ' Open quantity goes down and picked quantity goes up by the same amount, for
                ' example 8 open and 2 picked with a pick of 3 become 5 and 5.
                SaleOrderItemQtyUpdate(lngSaleOrderItemID, lngCurrentSaleOrderQty - intTempPickQty)
                SaleOrderItemPickedQtyUpdate(lngSaleOrderItemID, lngCurrentPickQty + intTempPickQty)

            Next

            ' The item grid is refreshed before the temporary picks are deleted, so it shows the
            ' committed quantities; the final refresh finds an empty table and disables Commit.
            PopulateSaleOrderItemDg(gSaleOrderID)
            DeleteTable("DELETE FROM iTempPick")
            PopulatePickItemDg()

        Catch ex As Exception
            MsgBox("btnCommit_Click " & ex.Message)
        End Try

    End Sub
End Class
