Imports Infragistics.Win.UltraWinEditors
Imports System.Data.SqlServerCe

Public Class frmMoveInventory

#Region " Built in Scanner "

    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            If (Not String.IsNullOrEmpty(strReceivedData)) Then

                ' An empty result means the barcode maps to no item number.
                Dim strItemNo As String = clsDbiItem.GetItemNumber(strReceivedData)

                If (Not String.IsNullOrEmpty(strItemNo)) Then
                    PopulateCurrentDG(strItemNo, True)
                Else
                    MessageBox.Show("Barcode (" & strReceivedData & ") scanned is not in system...", "Invalid Code", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            Else
                ' Chances are that scanner is switched off or disconnected from USB port
                Threading.Thread.Sleep(1000)
            End If
        Catch ex As Exception
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            ' On any failure the scanner is unloaded and loaded again. DoEvents lets pending
            ' messages run between the two steps.
            scScanner.Unload()
            Application.DoEvents()
            scScanner.Load(2000)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The scanner is released on every close. ControlBox is off, so the Exit button is the normal
    ''' way to close the form.
    ''' </summary>
    Private Sub frmMoveInventory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
    End Sub

#Region " Form Events "

    Private Sub frmMoveInventory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The scanner is loaded before the grids so scans can be received as soon as the form
            ' is shown.
            scScanner.Load(2000)
            ' Clearing iTransfer on load drops rows staged in an earlier session, so they are not
            ' moved by mistake.
            clsGeneralMethods.DeleteTable("DELETE FROM iTransfer")

            PopulateForm()
            PopulateComboBoxes()
            PopulateCurrentDG(txtItemNo.Text)
        Catch ex As Exception
            MsgBox("Delete Transfer table: " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateForm()
        ' An ID of 0 leaves the label blank. Any other ID expects the lookup to return at least
        ' one row.
        If Not gSiteID = 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.SiteBySiteIDGetDataset(gSiteID)
            lblCurrentSite.Text = CType(ds.Tables(0).Rows(0).Item("SiteName"), String)
        End If

        If Not gLocationID = 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.LocationByLocationIDGetDataset(gLocationID)
            lblCurrentLocation.Text = CType(ds.Tables(0).Rows(0).Item("LocationName"), String)
        End If
    End Sub

#End Region

#Region " Load ComboBoxes "

    Private Sub PopulateComboBoxes()
        PopulateNewSite()
        PopulateNewLocation()
    End Sub

    Private Sub PopulateNewSite()
        Dim ds As DataSet = clsDatabaseFunctions.SiteGetDataset(String.Empty)
        cmbNewSite.DataSource = ds
        cmbNewSite.ValueMember = "SiteID"
        cmbNewSite.DisplayMember = "SiteName"
        cmbNewSite.DataBind()
    End Sub

    Private Sub cmbNewSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbNewSite.InitializeLayout
        ' Column 0 is the site ID used as ValueMember, and it stays hidden.
        cmbNewSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbNewSite.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Site Name"
    End Sub

    Private Sub PopulateNewLocation()
        ' Before a site is chosen Value is Nothing, which CLng turns into 0.
        Dim ds As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(CLng(cmbNewSite.Value), True)
        If ds.Tables(0).Rows.Count > 0 Then
            cmbNewLocation.DataSource = ds
            cmbNewLocation.ValueMember = "LocationID"
            cmbNewLocation.DisplayMember = "LocationName"
            cmbNewLocation.DataBind()
        Else
            ' Clearing the value when the site has no locations keeps a location from the previous
            ' site from being used for a move.
            cmbNewLocation.DataSource = Nothing
            cmbNewLocation.Value = Nothing
        End If
    End Sub

    Private Sub cmbNewLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbNewLocation.InitializeLayout
        ' These indexes depend on the column order of the location dataset: ID, name, then a
        ' hidden third column.
        cmbNewLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbNewLocation.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Location Name"
        cmbNewLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

#End Region

#Region " Load DataGrid "

    Private tempDs As DataSet

    Private Sub PopulateCurrentDG(ByVal strItemNo As String, Optional ByVal blnExpand As Boolean = False)
        Try
            Dim ds As New DataSet("InventoryTracking")
            Dim dsInventory As DataSet = clsDatabaseFunctions.InventoryGetDataset(strItemNo, String.Empty, gSiteID, gLocationID, True)
            Dim dsTracking As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDataset(String.Empty, strItemNo, String.Empty, String.Empty, String.Empty, String.Empty, gSiteID, gLocationID, True)

            ' The tracking table is kept for TraverseAllRows and is replaced on every search.
            tempDs = dsTracking

            ds.Tables.Add(dsInventory.Tables(0).Copy)
            ds.Tables.Add(dsTracking.Tables(0).Copy)

            ' Relating the two tables on InventoryID creates the child band, so
            ' dgCurrent_InitializeLayout can address Bands(1).
            Dim trackingRel As New DataRelation("InventoryTracking", ds.Tables(0).Columns("InventoryID"), ds.Tables(1).Columns("InventoryID"))
            ds.Relations.Add(trackingRel)

            dgCurrent.DataSource = ds
            dgCurrent.DataBind()

            ' Expanding after a scan shows the tracking rows so they can be ticked right away.
            If blnExpand Then dgCurrent.Rows.ExpandAll(True)

        Catch ex As System.Exception
            Dim str As String = ""
            str = "PopulateDG:" & ex.Message
            MessageBox.Show(str)
        End Try

    End Sub

    Private Sub dgCurrent_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgCurrent.InitializeLayout
        ' PARENT
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryItemTrackingSelect").Hidden = True

        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        dgCurrent.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"

        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Header.Caption = "Total InStock Qty"
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryInStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryMinStockQty").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryMinStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryMaxStockQty").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryMaxStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryReorderStockQty").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryReorderStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryPackedQty").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("InventoryPackedQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(0).Columns("SiteName").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("SiteName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(0).Columns("LocationName").Hidden = True
        dgCurrent.DisplayLayout.Bands(0).Columns("LocationName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        ' CHILD
        dgCurrent.DisplayLayout.Bands(1).Columns("InventoryItemTrackingSelect").Header.Caption = ""

        dgCurrent.DisplayLayout.Bands(1).Columns("InventoryItemTrackingID").Hidden = True
        dgCurrent.DisplayLayout.Bands(1).Columns("InventoryID").Hidden = True
        dgCurrent.DisplayLayout.Bands(1).Columns("ItemID").Hidden = True
        dgCurrent.DisplayLayout.Bands(1).Columns("ItemNo").Hidden = True
        dgCurrent.DisplayLayout.Bands(1).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(1).Columns("SerialNumber").Header.Caption = "Serial Number"
        dgCurrent.DisplayLayout.Bands(1).Columns("SerialNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgCurrent.DisplayLayout.Bands(1).Columns("PalletID").Hidden = True

        dgCurrent.DisplayLayout.Bands(1).Columns("PalletDescription").Header.Caption = "Pallet"
        dgCurrent.DisplayLayout.Bands(1).Columns("PalletDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(1).Columns("LotID").Hidden = True

        dgCurrent.DisplayLayout.Bands(1).Columns("LotDescription").Header.Caption = "Lot"
        dgCurrent.DisplayLayout.Bands(1).Columns("LotDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(1).Columns("DateCode").Header.Caption = "Date Code"
        dgCurrent.DisplayLayout.Bands(1).Columns("DateCode").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(1).Columns("Quantity").Header.Caption = "Quantity"
        dgCurrent.DisplayLayout.Bands(1).Columns("Quantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgCurrent.DisplayLayout.Bands(1).Columns("CheckOutQuantity").Header.Caption = "CheckOut Quantity"
        dgCurrent.DisplayLayout.Bands(1).Columns("CheckOutQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

    End Sub

    Private Sub PopulateNewDG()
        Dim ds As DataSet = clsDatabaseFunctions.TransferGetDataset()
        dgNew.DataSource = ds
        If ds.Tables(0).Rows.Count > 0 Then
            ' Move is enabled only when rows are staged and a destination location is set. An
            ' empty staging table always disables it.
            If Not cmbNewLocation.Value = Nothing Then
                btnMove.Enabled = True
            End If
        Else
            btnMove.Enabled = False
        End If
    End Sub

    Private Sub dgNew_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgNew.InitializeLayout
        ' PARENT
        dgNew.DisplayLayout.Bands(0).Columns("TransferID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("InventoryItemTrackingSelect").Header.Caption = ""
        dgNew.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dgNew.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        ' CHILD
        dgNew.DisplayLayout.Bands(0).Columns("InventoryItemTrackingID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("SerialNumber").Header.Caption = "Serial No"
        dgNew.DisplayLayout.Bands(0).Columns("SerialNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgNew.DisplayLayout.Bands(0).Columns("PalletID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("PalletDescription").Header.Caption = "Pallet"
        dgNew.DisplayLayout.Bands(0).Columns("PalletDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgNew.DisplayLayout.Bands(0).Columns("LotID").Hidden = True
        dgNew.DisplayLayout.Bands(0).Columns("LotDescription").Header.Caption = "Lot"
        dgNew.DisplayLayout.Bands(0).Columns("LotDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgNew.DisplayLayout.Bands(0).Columns("DateCode").Header.Caption = "Date Code"
        dgNew.DisplayLayout.Bands(0).Columns("DateCode").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgNew.DisplayLayout.Bands(0).Columns("TransferQty").Header.Caption = "Quantity"
        dgNew.DisplayLayout.Bands(0).Columns("TransferQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
    End Sub

#End Region

#Region " Events "

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            TraverseSelectedRows(dgCurrent.Rows)
            PopulateNewDG()
        Catch ex As Exception
            MsgBox("btnAdd_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Ticked staged rows are deleted from the table by TransferID, and the grid is then
            ' rebuilt from the table instead of being edited in place.
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgNew.Rows
                Dim blnSelect As Boolean = CBool(row.Cells("InventoryItemTrackingSelect").Value)
                If blnSelect Then
                    Dim transferID As Long = CLng(row.Cells("TransferID").Value)
                    clsDatabaseFunctions.TransferDelete(transferID)
                End If
            Next
            PopulateNewDG()
        Catch ex As Exception
            MsgBox("btnRemove_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Try
            Dim results As DialogResult = MessageBox.Show("Do you want to move all inventory to new location", "Moving All Inventory", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If results = System.Windows.Forms.DialogResult.Yes Then
                TraverseAllRows(dgCurrent.Rows)
                PopulateNewDG()
            End If
        Catch ex As Exception
            MsgBox("btnAddAll_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Try
            Dim results As DialogResult = MessageBox.Show("Do you want to remove all inventory to new location", "Removing All Inventory", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If results = System.Windows.Forms.DialogResult.Yes Then
                ' This clears every staged row, not only the ticked ones.
                clsGeneralMethods.DeleteTable("DELETE FROM iTransfer")
                PopulateNewDG()
            End If
        Catch ex As Exception
            MsgBox("btnRemoveAll_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub btnMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove.Click
        Dim blnResult As Boolean
        Try
            ' Or evaluates both sides. That is harmless here because each side is only a Nothing
            ' test.
            If cmbNewSite.Value Is Nothing Or cmbNewLocation.Value Is Nothing Then
                blnResult = False
                MsgBox("Please select a site and a location.", MsgBoxStyle.Exclamation, "Move")
            ElseIf cmbNewSite.Value = gSiteID And cmbNewLocation.Value = gLocationID Then
                blnResult = False
                MsgBox("Please select a different site and location than the current one.", MsgBoxStyle.Exclamation, "Move")
            Else
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgNew.Rows
                    Dim inventoryID As Long = CLng(row.Cells("InventoryID").Value)
                    Dim itemID As Long = CLng(row.Cells("ItemID").Value)
                    ' The moved amount is the staged TransferQty, not the quantity currently on
                    ' hand.
                    Dim quantity As Integer = CInt(row.Cells("TransferQty").Value)
                    Dim serialNo As String = CStr(row.Cells("SerialNumber").Value)
                    Dim palletID As Long = CLng(row.Cells("PalletID").Value)
                    Dim lotID As Long = CLng(row.Cells("LotID").Value)
                    Dim dateCode As String = CStr(row.Cells("DateCode").Value)

                    ' Variables For Current Inventory
                    Dim intCurrentSiteID As Long = gSiteID
                    Dim intCurrentLocationID As Long = gLocationID

                    ' Varibales For New Inventory
                    Dim intNewSiteID As Long = CLng(cmbNewSite.Value)
                    Dim intNewLocationID As Long = CLng(cmbNewLocation.Value)

                    ' ------------------------------------------------------------ UPDATE CURRENT INVENTORY ------------------------------------------------------
                    Dim currentDS As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(inventoryID, serialNo, palletID, lotID, dateCode)
                    If currentDS.Tables(0).Rows.Count > 0 Then
                        Dim currentTrackingID As Long = CLng(currentDS.Tables(0).Rows(0)("InventoryItemTrackingID"))
                        Dim currentQuantity As Integer = CInt(currentDS.Tables(0).Rows(0)("Quantity"))
                        blnResult = clsGeneralMethods.UpdateInventoryItemTrackingQty(currentTrackingID, (currentQuantity - quantity)) '<----- Quantity To Be Reduced
                    End If

                    ' Total Inventory Qty
                    Dim intNewTotal As Integer = clsGeneralMethods.GetInventoryTotalQty(inventoryID)
                    blnResult = clsGeneralMethods.UpdateInventoryTotalQty(inventoryID, intNewTotal)

                    ' ------------------------------------------------------------ UPDATE NEW INVENTORY ------------------------------------------------------
                    Dim newInventoryID As Long
                    ' An inventory record is keyed by item, site and location. Reusing an existing
                    ' record keeps one record per item at the destination.
                    Dim newDS As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(itemID, intNewSiteID, intNewLocationID)
                    If newDS.Tables(0).Rows.Count > 0 Then
                        ' InventoryID Found
                        newInventoryID = CLng(newDS.Tables(0).Rows(0)("InventoryID"))
                    Else
                        ' InventoryID NOT Found - Create New Record Then Retrieve Record
                        blnResult = clsDatabaseFunctions.InventoryInsert(itemID, quantity, 0, 0, 0, 0, intNewLocationID)

                        newDS = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(itemID, intNewSiteID, intNewLocationID)
                        ' If the lookup still finds no row, newInventoryID keeps its Long default
                        ' of 0, and the tracking lookup below runs with 0.
                        If newDS.Tables(0).Rows.Count > 0 Then newInventoryID = CLng(newDS.Tables(0).Rows(0)("InventoryID"))
                    End If

                    ' Identical tracking keys are merged at the destination rather than
                    ' duplicated. For example, 5 already there plus 3 moved gives 8.
                    Dim newTrackingDS As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(newInventoryID, serialNo, palletID, lotID, dateCode)
                    If newTrackingDS.Tables(0).Rows.Count > 0 Then
                        ' InventoryItemTrackingID Found
                        Dim newTrackingID As Long = CLng(newTrackingDS.Tables(0).Rows(0)("InventoryItemTrackingID"))
                        ' When moving inventory, old quantity is used for summation
                        Dim newTrackingDS2 As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryItemTrackingID(newTrackingID)
                        Dim existingQuantity As Integer = CInt(newTrackingDS2.Tables(0).Rows(0)("Quantity"))
                        ' Update existing rows
                        blnResult = clsGeneralMethods.UpdateInventoryItemTrackingQty(newTrackingID, (existingQuantity + quantity)) '<----- Quantity To Be Added
                    Else
                        ' InventoryItemTrackingID NOT Found - Insert Record
                        blnResult = clsDatabaseFunctions.InventoryItemTrackingInsert(newInventoryID, serialNo, palletID, lotID, dateCode, quantity, 0) '<----- Quantity To Be Inserted
                    End If

                    ' Total Inventory Qty
                    Dim tmpTotal As Integer = clsGeneralMethods.GetInventoryTotalQty(newInventoryID)
                    blnResult = clsGeneralMethods.UpdateInventoryTotalQty(newInventoryID, tmpTotal)
                    ' ------------------------------------------------------------------------------------------------------------------------------
                Next
                ' This runs once after every staged row has been processed, not once per row.
                clsDbiInventory.SetActiveTrueIfNull()

                ' Refresh Data Grids
                PopulateCurrentDG(txtItemNo.Text)
                ' Delete all records from the Transfer table
                clsGeneralMethods.DeleteTable("DELETE FROM iTransfer")
                PopulateNewDG()
            End If
        Catch ex As Exception
            blnResult = False
            MsgBox("btnMove_Click: " & ex.Message)
        Finally
            ' Finally runs on every path. The validation branches set blnResult to False, so they
            ' also show the failure message.
            If blnResult = True Then
                lblMsg.Visible = True
                lblMsg.Text = "Inventory has been moved successfully."
            Else
                lblMsg.Visible = True
                lblMsg.Text = "Inventory cannot be moved."
            End If
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Methods "

    Private Function CheckSelectedRows(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection) As Boolean
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Dim blnSelect As Boolean = False
        For Each row In rows
            blnSelect = CBool(row.Cells("InventoryItemTrackingSelect").Value)
            If blnSelect Then Exit For
        Next
        Return blnSelect
    End Function

    Private Sub TraverseSelectedRows(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Dim blnSelect As Boolean
        Dim strSerialNo As String
        Dim intPalletID As Long
        Dim intLotID As Long
        Dim strDateCode As String
        Dim intCurrentQty As Integer
        Dim intCheckOutQty As Integer
        Dim frm As frmMoveQuantity
        For Each row In rows
            blnSelect = CBool(row.Cells("InventoryItemTrackingSelect").Value)
            If blnSelect Then
                ' GET DATA FROM ROW
                tempInventoryItemTrackingID = CLng(row.Cells("InventoryItemTrackingID").Value)

                Dim ds As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryItemTrackingID(tempInventoryItemTrackingID)
                If ds.Tables(0).Rows.Count > 0 Then
                    tempInventoryID = CLng(ds.Tables(0).Rows(0)("InventoryID"))
                    strSerialNo = CStr(ds.Tables(0).Rows(0)("SerialNumber"))
                    intPalletID = CLng(ds.Tables(0).Rows(0)("PalletID"))
                    intLotID = CLng(ds.Tables(0).Rows(0)("LotID"))
                    strDateCode = CStr(ds.Tables(0).Rows(0)("DateCode"))
                    intCurrentQty = CInt(ds.Tables(0).Rows(0)("Quantity"))
                    intCheckOutQty = CInt(ds.Tables(0).Rows(0)("CheckOutQuantity"))
                End If

                ' FOR NON-TRACKABLE ITEM - GET THE QUANTITY
                If strSerialNo = "" And intPalletID = 1 And intLotID = 1 And strDateCode = "" Then
                    frm = New frmMoveQuantity
                    frm.ShowDialog()
                    intCurrentQty = gQuantity
                End If

                ' ADD DATA TO "TRANSFER" TABLE
                Dim dsTransfer As DataSet = clsDatabaseFunctions.TransferGetDatasetByInventoryItemTrackingID(tempInventoryItemTrackingID)
                If dsTransfer.Tables(0).Rows.Count = 0 Then
                    ' A zero or negative quantity from the prompt is not staged.
                    If intCurrentQty > 0 Then
                        clsDatabaseFunctions.TransferInsert(tempInventoryItemTrackingID, intCurrentQty)
                    End If
                End If
            End If
            ' This recurses into the child bands, so ticked tracking rows under each inventory row
            ' are reached. Parent rows also carry the select column and are checked the same way.
            If Not row.ChildBands Is Nothing Then
                ' Child Band 1
                Dim band As Infragistics.Win.UltraWinGrid.UltraGridChildBand = Nothing
                For Each band In row.ChildBands
                    TraverseSelectedRows(band.Rows)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' This reads tempDs rather than the grid, so Add All stages the tracking rows from the most
    ''' recent search whether or not they are ticked or expanded.
    ''' </summary>
    Private Sub TraverseAllRows(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection)
        Dim row As System.Data.DataRow
        Dim i As Integer = 0
        Dim strSerialNo As String
        Dim intPalletID As Long
        Dim intLotID As Long
        Dim strDateCode As String
        Dim intCurrentQty As Integer
        Dim frm As frmMoveQuantity
        If tempDs.Tables(0).Rows.Count > 0 Then
            For Each row In tempDs.Tables(0).Rows
                ' GET DATA FROM ROW
                tempInventoryItemTrackingID = CLng(tempDs.Tables(0).Rows(i)("InventoryItemTrackingID"))

                Dim ds As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryItemTrackingID(tempInventoryItemTrackingID)
                If ds.Tables(0).Rows.Count > 0 Then
                    tempInventoryID = CLng(ds.Tables(0).Rows(0)("InventoryID"))
                    strSerialNo = CStr(ds.Tables(0).Rows(0)("SerialNumber"))
                    intPalletID = CLng(ds.Tables(0).Rows(0)("PalletID"))
                    intLotID = CLng(ds.Tables(0).Rows(0)("LotID"))
                    strDateCode = CStr(ds.Tables(0).Rows(0)("DateCode"))
                    intCurrentQty = CInt(ds.Tables(0).Rows(0)("Quantity"))
                End If

                ' FOR NON-TRACKABLE ITEM - GET THE QUANTITY
                If strSerialNo = "" And intPalletID = 1 And intLotID = 1 And strDateCode = "" Then
                    frm = New frmMoveQuantity
                    frm.ShowDialog()
                    intCurrentQty = gQuantity
                End If

                ' ADD DATA TO "TRANSFER" TABLE
                Dim dsTransfer As DataSet = clsDatabaseFunctions.TransferGetDatasetByInventoryItemTrackingID(tempInventoryItemTrackingID)
                ' Rows already staged keep their earlier quantity.
                If dsTransfer.Tables(0).Rows.Count = 0 Then
                    clsDatabaseFunctions.TransferInsert(tempInventoryItemTrackingID, intCurrentQty)
                End If

                i = i + 1
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Changing the site reloads its locations, which can clear the chosen location.
    ''' </summary>
    Private Sub cmbNewSite_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNewSite.ValueChanged
        PopulateNewLocation()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        PopulateCurrentDG(txtItemNo.Text)
    End Sub

    Private Sub cmbNewLocation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNewLocation.ValueChanged
        ' This applies the same rule as PopulateNewDG whenever the location changes.
        If dgNew.Rows.Count > 0 Then
            If Not cmbNewLocation.Value = Nothing Then
                btnMove.Enabled = True
            End If
        Else
            btnMove.Enabled = False
        End If
    End Sub
End Class
