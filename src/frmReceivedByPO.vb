' Runs the screen that receives the lines of one purchase order, chosen by
' ApplicationVariables.gPurchaseOrderID, from either a barcode scan or a click on a grid row. On
' load, the order's lines are copied into a local table and bound to the grid; the table adds the
' quantity already received in the database and a pending quantity for this session. Scans and
' clicks branch on each line's tracking flags: serial-tracked lines open the serial receiving
' dialog and then re-read the line's received total, while untracked lines take a count from the
' quantity dialog into the pending column. Commit turns the pending counts into receipt records
' and inventory changes, reloads the grid and can start the accounting export. The dialogs hand
' results back through shared ApplicationVariables fields, which are reset before a dialog opens
' and read after it closes.
#Region " clsItemsToReceive "

Imports Cyrofen.CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient

Public Class frmReceivedByPO

#Region " Private Declarations "

    Private m_intReceivingQty As Int32
    ''' <summary>
    ''' Its Tick handler hides the message label and switches the timer off, so each enable shows a
    ''' message for one interval only.
    ''' </summary>
    Private WithEvents m_tmrMessage As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Raises BarcodeScanned for each scan. The form disables it while a scan is being handled and
    ''' unloads it before any modal dialog opens from a scan or a click.
    ''' </summary>
    Private WithEvents scScanner As New clsPosHardware

#End Region

#Region " Barcode Handling "

    ''' <summary>
    ''' Scans are forwarded to ReceivedData, so scanning a line and clicking it lead to the same
    ''' dialogs.
    ''' </summary>
    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    ''' <summary>
    ''' Looks up the scanned barcode as an item and finds the first grid row with that ItemID. A
    ''' finished line (ordered quantity 0) only shows a message. A serial-tracked line opens the
    ''' serial dialog for the outstanding amount. An untracked line asks for a count and stores it
    ''' as pending after an over-receipt check. Errors are written to the log file and never shown
    ''' to the user.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)
        Dim _blnScannedItemIsInOrder As Boolean = False
        Dim _intQuantity As Int32
        Dim _blnIsPallet As Boolean
        Dim _blnIsLot As Boolean
        Try
            ' Ignores further scans until this one is handled; the Finally block turns the scanner
            ' back on even if an exception is thrown.
            scScanner.Disable()
            Me.lblMessage.Visible = False
            If Not String.IsNullOrEmpty(strReceivedData) Then
                Dim _lngItemID As Int64 = clsDbiItem.GetID(strReceivedData)
                ' Nothing converts to 0 for Int64, so this accepts only a positive item ID. A
                ' barcode that matches no item falls through to the "not in system" message.
                If _lngItemID > Nothing Then
                    For _intCtr As Int32 = 0 To Me.dg.Rows.Count - 1
                        If Me.dg.Rows(_intCtr).Cells("ItemID").Value = _lngItemID Then
                            If Me.dg.Rows(_intCtr).Cells("PurchaseOrderItemQty").Value = 0 Then
                                Me.lblMessage.Text = "Item (" & strReceivedData & ") scanned receive is complete..."
                                Me.lblMessage.Visible = True
                            Else
                                ' Lines with a pallet or lot flag but no serial flag fall into the
                                ' empty middle branch. Scanning them marks the item as found but
                                ' changes nothing.
                                If Me.dg.Rows(_intCtr).Cells("ItemTrackedBySerialNumber").Value = True Then
                                    _blnIsPallet = Me.dg.Rows(_intCtr).Cells("ItemTrackedByPallet").Value
                                    _blnIsLot = Me.dg.Rows(_intCtr).Cells("ItemTrackedByLot").Value
                                    ' Offers only what is still outstanding. Worked example:
                                    ' ordered 10 with 4 already received in the database gives a
                                    ' quantity of 6 to the serial dialog.
                                    _intQuantity = Me.dg.Rows(_intCtr).Cells("PurchaseOrderItemQty").Value - Me.dg.Rows(_intCtr).Cells("ReceivingQty").Value

                                    scScanner.Unload()

                                    Dim _frmReceivedBySerial As New frmReceivedBySerial(ApplicationVariables.gUserName, strReceivedData, _blnIsPallet, _blnIsLot, _intQuantity)
                                    _frmReceivedBySerial.ShowDialog()
                                    ' The serial dialog does not pass a count back to this form,
                                    ' so the line's received total is read again from the database
                                    ' for this order and item.
                                    Me.dg.Rows(_intCtr).Cells("ReceivingQty").Value = clsDbiInventoryReceive.GetReceivedQuantity(ApplicationVariables.gPurchaseOrderID, _lngItemID)
                                ElseIf Me.dg.Rows(_intCtr).Cells("ItemTrackedByPallet").Value = True OrElse Me.dg.Rows(_intCtr).Cells("ItemTrackedByLot").Value = True Then
                                    'do nothing
                                Else
                                    ' g_intQuantity is cleared before the dialog opens so a value
                                    ' left by an earlier dialog cannot be mistaken for this entry.
                                    ' A value of -99999 after it closes means the user backed out.
                                    ApplicationVariables.g_intQuantity = 0

                                    scScanner.Unload()

                                    Dim _frmQuantity As New frmQuantityDialog
                                    _frmQuantity.ShowDialog()

                                    If ApplicationVariables.g_intQuantity <> -99999 Then
                                        ' Worked example: ordered 10, already received 4, entered
                                        ' 7 gives 10 < 11, so the entry is rejected and pending is
                                        ' reset to 0. Entering 6 gives 10 < 10, which is false, so
                                        ' 6 is stored. Unlike a click on the grid, this path does
                                        ' not consult the AllowReceiveMoreOrdered setting.
                                        If Me.dg.Rows(_intCtr).Cells("PurchaseOrderItemQty").Value < (Me.dg.Rows(_intCtr).Cells("ReceivingQty").Value + ApplicationVariables.g_intQuantity) Then
                                            MessageBox.Show("Quantity received is greater than quantity ordered.", "Error Receiving", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                            dg.Rows(_intCtr).Cells("PurchaseOrderItemReceivedQty").Value = 0
                                        Else
                                            dg.Rows(_intCtr).Cells("PurchaseOrderItemReceivedQty").Value = ApplicationVariables.g_intQuantity
                                        End If
                                    End If
                                End If
                            End If
                            ' Set for every branch taken on a matching row, including the finished
                            ' and pallet/lot cases, so the "not in order" message appears only
                            ' when no row has the item.
                            _blnScannedItemIsInOrder = True
                            Exit For
                        End If
                    Next

                    If _blnScannedItemIsInOrder = False Then
                        Me.lblMessage.Text = "Barcode (" & strReceivedData & ") scanned is not in order..."
                        Me.lblMessage.Visible = True
                    End If
                Else
                    Me.lblMessage.Text = "Barcode (" & strReceivedData & ") scanned is not in system..."
                    Me.lblMessage.Visible = True
                End If

            Else
                ' An empty scan only pauses one second before the Finally block re-enables the
                ' scanner.
                Threading.Thread.Sleep(1000)
            End If
        Catch ex As Exception
            ' Only the message text is logged; the label is left in whatever state the failing
            ' step reached.
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
        Finally
            scScanner.Enable()
        End Try
    End Sub

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The window title is built from the current purchase order, so
    ''' ApplicationVariables.gPurchaseOrderID must be set before this form is created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.Text = PurchaseOrderDetails()
    End Sub

#End Region

#Region " Form Level Events "

    ''' <summary>
    ''' Releases the scanner first, then asks the purchase order layer to check whether the order is
    ''' now complete. Receipts committed during this session are therefore taken into account on
    ''' every close.
    ''' </summary>
    Private Sub frmReceivedByPO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
        clsDbiPurchaseOrder.CheckIfPOComplete(ApplicationVariables.gPurchaseOrderID)
    End Sub

    Private Sub frmReceivedByPO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid is filled before the form is shown; the export error button stays hidden on
        ' this screen.
        PopulateDg()
        Me.btnViewExportError.Visible = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the order's first table into a new table with fixed column names and types, so the
    ''' grid and the rest of this form can address cells by key. Two quantity columns are added.
    ''' ReceivingQty holds the total already received, read from the database per item, and the grid
    ''' shows it as "Received Qty". PurchaseOrderItemReceivedQty holds this session's pending count,
    ''' starts at 0 and is shown as "Receiving Qty". An empty input table gives an empty table with
    ''' all columns.
    ''' </summary>
    Private Function FormatDataset(ByVal dsOrder As DataSet) As DataSet
        Dim _dataset As New DataSet
        Dim _dataRow As DataRow
        Dim _lngPurchaseOrderID As Int64 = 0

        Dim _datatable As New DataTable

        Dim _dataColPurchaseOrderItemID As DataColumn = New DataColumn("PurchaseOrderItemID", Type.GetType("System.Int32"))
        Dim _dataColPurchaseOrderID As DataColumn = New DataColumn("PurchaseOrderID", Type.GetType("System.Int32"))
        Dim _dataColItemID As DataColumn = New DataColumn("ItemID", Type.GetType("System.Int32"))
        Dim _dataColItemNo As DataColumn = New DataColumn("ItemNo", Type.GetType("System.String"))
        Dim _dataColItemAltNo As DataColumn = New DataColumn("ItemAltNo", Type.GetType("System.String"))
        Dim _dataColItemCategoryNo As DataColumn = New DataColumn("ItemCategoryNo", Type.GetType("System.String"))
        Dim _dataColItemDescription As DataColumn = New DataColumn("ItemDescription", Type.GetType("System.String"))
        Dim _dataColPOItemQty As DataColumn = New DataColumn("PurchaseOrderItemQty", Type.GetType("System.Int32"))
        Dim _dataColPOItemReceivedQty As DataColumn = New DataColumn("PurchaseOrderItemReceivedQty", Type.GetType("System.Int32"))
        Dim _dataColReceivingQty As DataColumn = New DataColumn("ReceivingQty", Type.GetType("System.Int32"))
        Dim _dataColItemTrackedBySerialNumber As DataColumn = New DataColumn("ItemTrackedBySerialNumber", Type.GetType("System.Boolean"))
        Dim _dataColItemTrackedByPallet As DataColumn = New DataColumn("ItemTrackedByPallet", Type.GetType("System.Boolean"))
        Dim _dataColItemTrackedByLot As DataColumn = New DataColumn("ItemTrackedByLot", Type.GetType("System.Boolean"))

        _datatable.Columns.Add(_dataColPurchaseOrderItemID)
        _datatable.Columns.Add(_dataColPurchaseOrderID)
        _datatable.Columns.Add(_dataColItemID)
        _datatable.Columns.Add(_dataColItemNo)
        _datatable.Columns.Add(_dataColItemAltNo)
        _datatable.Columns.Add(_dataColItemCategoryNo)
        _datatable.Columns.Add(_dataColItemDescription)
        _datatable.Columns.Add(_dataColPOItemQty)
        ' Columns are added in this order, so the grid shows the already-received column before
        ' the pending one.
        _datatable.Columns.Add(_dataColReceivingQty)
        _datatable.Columns.Add(_dataColPOItemReceivedQty)
        _datatable.Columns.Add(_dataColItemTrackedBySerialNumber)
        _datatable.Columns.Add(_dataColItemTrackedByPallet)
        _datatable.Columns.Add(_dataColItemTrackedByLot)

        For _intCtr As Int32 = 0 To dsOrder.Tables(0).Rows.Count - 1
            _dataRow = _datatable.NewRow
            _dataRow.Item("PurchaseOrderItemID") = dsOrder.Tables(0).Rows(_intCtr)("PurchaseOrderItemID")
            _lngPurchaseOrderID = dsOrder.Tables(0).Rows(_intCtr)("PurchaseOrderID")
            _dataRow.Item("PurchaseOrderID") = _lngPurchaseOrderID
            _dataRow.Item("ItemID") = dsOrder.Tables(0).Rows(_intCtr)("ItemID")
            _dataRow.Item("ItemNo") = dsOrder.Tables(0).Rows(_intCtr)("ItemNo")
            _dataRow.Item("ItemAltNo") = dsOrder.Tables(0).Rows(_intCtr)("ItemAltNo")
            _dataRow.Item("ItemCategoryNo") = dsOrder.Tables(0).Rows(_intCtr)("ItemCategoryNo")
            _dataRow.Item("ItemDescription") = dsOrder.Tables(0).Rows(_intCtr)("ItemDescription")
            _dataRow.Item("PurchaseOrderItemQty") = dsOrder.Tables(0).Rows(_intCtr)("PurchaseOrderItemQty")
            ' One database query per order line; each line's received total reflects the database
            ' at the moment the grid is loaded.
            _dataRow.Item("ReceivingQty") = clsDbiInventoryReceive.GetReceivedQuantity(_lngPurchaseOrderID, dsOrder.Tables(0).Rows(_intCtr)("ItemID"))
            _dataRow.Item("PurchaseOrderItemReceivedQty") = 0
            _dataRow.Item("ItemTrackedBySerialNumber") = dsOrder.Tables(0).Rows(_intCtr)("ItemTrackedBySerialNumber")
            _dataRow.Item("ItemTrackedByPallet") = dsOrder.Tables(0).Rows(_intCtr)("ItemTrackedByPallet")
            _dataRow.Item("ItemTrackedByLot") = dsOrder.Tables(0).Rows(_intCtr)("ItemTrackedByLot")
            _datatable.Rows.Add(_dataRow)
        Next
        _dataset.Tables.Add(_datatable)
        Return _dataset
    End Function

    ''' <summary>
    ''' Rebuilds and rebinds the whole grid. This discards any pending counts not yet committed and
    ''' reloads received totals, and it is called again after commit for that reason.
    ''' </summary>
    Private Sub PopulateDg()
        Try

            ' Bind the data source to the DataGrid control.
            Dim dsItemsToReceive As DataSet = FormatDataset(clsDatabaseFunctions.PurchaseOrderItemGetDatasetByPurchaseOrderID(ApplicationVariables.gPurchaseOrderID))

            Me.dg.DataSource = dsItemsToReceive

            ' The navigation control is shown only when the order has lines, and it is linked to
            ' the grid after binding.
            If dsItemsToReceive.Tables(0).Rows.Count > 0 Then
                Me.gridNav.Visible = True
            Else
                Me.gridNav.Visible = False
                Me.lblMessage.Text = "No item for this order."
            End If
            gridNav.MyGrid = dg

        Catch ex As Exception
            ' A load failure is shown in a message box and leaves the grid as it was.
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try
    End Sub

#End Region

#Region " Ultragrid Methods "

    ''' <summary>
    ''' Serial-tracked lines open the serial dialog for the outstanding quantity against a chosen
    ''' inventory bin. Untracked lines pick a bin, ask for a count and store both the pending count
    ''' and the bin on the order line. With no location for the item, either branch returns early
    ''' without opening a dialog. The scanner is unloaded here and is not reloaded in this method.
    ''' </summary>
    Private Sub dg_ClickCell(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ClickCellEventArgs) Handles dg.ClickCell

        Dim _strItemNo As String = e.Cell.Row.Cells("ItemNo").Value
        ' Maintain and item's stock level
        If e.Cell.Row.Cells("ItemTrackedBySerialNumber").Value = True Then ' the item is tracked by serial

            Dim _blnIsPallet As Boolean = e.Cell.Row.Cells("ItemTrackedByPallet").Value
            Dim _blnIsLot As Boolean = e.Cell.Row.Cells("ItemTrackedByLot").Value
            Dim _lngInventoryID As Int64
            Dim _purchaseOrderItemID As Int32
            ' Same outstanding-quantity rule as a scan: ordered minus the received total currently
            ' in the grid.
            Dim _intQtyToBeReceived As Int32 = e.Cell.Row.Cells("PurchaseOrderItemQty").Value - e.Cell.Row.Cells("ReceivingQty").Value
            ' These shared fields describe the clicked item at the current site and are set before
            ' any dialog opens. gInventoryID is overwritten when several locations exist.
            ApplicationVariables.gItemID = e.Cell.Row.Cells("ItemID").Value
            ApplicationVariables.gLocationID = clsDbiInventory.GetLocationID(ApplicationVariables.gItemID, ApplicationVariables.gSiteID)
            ApplicationVariables.gInventoryID = clsDbiInventory.GetInventoryID(ApplicationVariables.gItemID, ApplicationVariables.gSiteID)
            _purchaseOrderItemID = e.Cell.Row.Cells("PurchaseOrderItemID").Value
            ApplicationVariables.g_intQuantity = 0
            ' close the barcode scanner
            scScanner.Unload()
            Dim dsLocations As DataSet = clsDbiInventory.GetLocations(e.Cell.Row.Cells("ItemNo").Value.ToString)
            ' The number of locations for the item number decides the bin. With none, nothing is
            ' received; with one, the item's inventory at this site is used; with several, the
            ' user chooses one.
            If (dsLocations.Tables(0).Rows.Count = 0) Then
                Exit Sub
            ElseIf dsLocations.Tables(0).Rows.Count = 1 Then
                _lngInventoryID = clsDbiInventory.GetInventoryID(e.Cell.Row.Cells("ItemID").Value, ApplicationVariables.gSiteID)
            ElseIf dsLocations.Tables(0).Rows.Count > 1 Then
                ' Both shared fields are cleared before the selection dialog opens, so a
                ' still-zero gInventoryID afterwards means no bin was chosen and the click is
                ' abandoned.
                ApplicationVariables.gInventoryID = Nothing
                ApplicationVariables.gLocationID = Nothing
                Dim _LocationSelectForPOBin As New frmLocationSelect(e.Cell.Row.Cells("ItemNo").Value)
                _LocationSelectForPOBin.ShowDialog()
                If ApplicationVariables.gInventoryID = Nothing Then
                    Exit Sub
                End If
                _lngInventoryID = ApplicationVariables.gInventoryID
                ' Cleared again after copying so the chosen bin does not stay in shared state.
                ApplicationVariables.gInventoryID = Nothing
            End If

            ' This overload passes the order line ID and the chosen inventory ID, unlike the one
            ' used for scans.
            Dim _frmReceivedBySerial As New frmReceivedBySerial(_purchaseOrderItemID, ApplicationVariables.gUserName, _strItemNo, _blnIsPallet, _blnIsLot, _intQtyToBeReceived, _lngInventoryID)
            _frmReceivedBySerial.ShowDialog()
            ' The dialog may receive only some of the serials: the line's received quantity is read
            ' again, so the next click offers only what is still outstanding.
            e.Cell.Row.Cells("ReceivingQty").Value = clsDbiInventoryReceive.GetReceivedQuantity(ApplicationVariables.gPurchaseOrderID, e.Cell.Row.Cells("ItemID").Value)


        ElseIf e.Cell.Row.Cells("ItemTrackedByPallet").Value = True OrElse e.Cell.Row.Cells("ItemTrackedByLot").Value = True Then
            'do nothing
            'because items linked to serial tracked items is being tracked on the serial tracked item
        Else
            ' otherwise, ask for the Quantity using the Quantity dialog.
            ApplicationVariables.g_intQuantity = 0
            ' close the barcode scanner
            scScanner.Unload()
            Dim _lngInventoryID As Int64

            Dim dsLocations As DataSet = clsDbiInventory.GetLocations(e.Cell.Row.Cells("ItemNo").Value.ToString)
            If (dsLocations.Tables(0).Rows.Count = 0) Then
                Exit Sub
            ElseIf dsLocations.Tables(0).Rows.Count = 1 Then
                ' With a single location, its InventoryID comes straight from the returned row
                ' rather than from a site lookup as in the serial branch.
                _lngInventoryID = dsLocations.Tables(0).Rows(0)("InventoryID")
            ElseIf dsLocations.Tables(0).Rows.Count > 1 Then
                ApplicationVariables.gInventoryID = Nothing
                ApplicationVariables.gLocationID = Nothing
                Dim _LocationSelectForPOBin As New frmLocationSelect(e.Cell.Row.Cells("ItemNo").Value)
                _LocationSelectForPOBin.ShowDialog()
                If ApplicationVariables.gInventoryID = Nothing Then
                    Exit Sub
                End If
                _lngInventoryID = ApplicationVariables.gInventoryID
                ApplicationVariables.gInventoryID = Nothing
            End If

            ' The quantity dialog writes its result to ApplicationVariables.g_intQuantity, which
            ' was set to 0 above.
            Dim _frmQuantity As New frmQuantityDialog
            _frmQuantity.ShowDialog()

            If ApplicationVariables.g_intQuantity = -99999 Then
                'User picks back button do nothing here!
            Else
                ' The configuration value is compared after UCase, so any casing of "true" turns
                ' the over-receipt check off and the entered count is stored as is.
                If UCase(clsDbxConfigurations.GetValue("AllowReceiveMoreOrdered")) = "TRUE" Then
                    e.Cell.Row.Cells("PurchaseOrderItemReceivedQty").Value = ApplicationVariables.g_intQuantity
                    Dim _purchaseOrderItemID As Int64 = e.Cell.Row.Cells("PurchaseOrderItemID").Value
                    'update po item inventoryID to dummy as you will be deducting the stock when you confirm a 
                    'transfer of this item on the opposite add site
                    clsDbiPurchaseOrderItem.Update(_purchaseOrderItemID, New SqlParameter() {New SqlParameter("@InventoryID", _lngInventoryID)})
                Else
                    ' Same over-receipt rule as for scans: the already-received total plus the new
                    ' count may not exceed the ordered quantity. On rejection the pending count is
                    ' reset to 0 and the chosen bin is not saved.
                    If e.Cell.Row.Cells("PurchaseOrderItemQty").Value < (e.Cell.Row.Cells("ReceivingQty").Value + ApplicationVariables.g_intQuantity) Then
                        MessageBox.Show("Quantity received is greater than quantity ordered.", "Error Receiving", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        e.Cell.Row.Cells("PurchaseOrderItemReceivedQty").Value = 0
                    Else
                        e.Cell.Row.Cells("PurchaseOrderItemReceivedQty").Value = ApplicationVariables.g_intQuantity
                        Dim _purchaseOrderItemID As Int64 = e.Cell.Row.Cells("PurchaseOrderItemID").Value
                        'update po item inventoryID to dummy as you will be deducting the stock when you confirm a 
                        'transfer of this item on the opposite add site
                        clsDbiPurchaseOrderItem.Update(_purchaseOrderItemID, New SqlParameter() {New SqlParameter("@InventoryID", _lngInventoryID)})
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Captions and visibility are set by column key, so every key used here must exist in the
    ''' table built by FormatDataset. The hidden ID and tracking columns stay in the data source
    ''' because the event handlers read them.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        ' hide PurchaseOrderItemID column
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemID").Hidden = True

        ' hide PurchaseOrderID column
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderID").Hidden = True

        ' hide ItemID column
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        ' ItemNo column settings
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        ' CellActivation is assigned twice in a row for several columns; the NoEdit value set last
        ' is the one in effect, so these cells are not editable.
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit


        dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Hidden = True

        ' ItemCategoryNo column settings
        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").Header.Caption = "Category No"
        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        ' Description column settings
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        ' Qty column settings
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").Header.Caption = "Ordered Qty"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        ' The pending column is shown as "Receiving Qty" and the already-received column below as
        ' "Received Qty". Both are disabled, so values reach them only through the dialogs and
        ' never by typing.
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").Header.Caption = "Receiving Qty"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Integer
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        ' Integer style with a minimum of 0 keeps the pending count from being shown as negative.
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").MinValue = 0

        ' Received Qty column settings
        dg.DisplayLayout.Bands(0).Columns("ReceivingQty").Header.Caption = "Received Qty"
        dg.DisplayLayout.Bands(0).Columns("ReceivingQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ReceivingQty").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Integer
        dg.DisplayLayout.Bands(0).Columns("ReceivingQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("ReceivingQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByPallet").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByLot").Hidden = True

    End Sub

#End Region

    ''' <summary>
    ''' Commits only when CheckQuantity passes. It then writes all pending counts through
    ''' ProcessRowsAndBuild and, if the user agrees, opens the export dialog for this order.
    ''' g_dtReceive is set to Now at the end in every case.
    ''' </summary>
    Private Sub btnCommit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Me.lblMessage.Visible = False
        Dim m_dtTransfer As Date = Now()
        Dim _strPurchaseOrderNo As String

        If CheckQuantity(Me.dg.Rows) = True Then
            'Make sure that the complete PO can be received
            m_dtTransfer = ProcessRowsAndBuild(Me.dg.Rows)
            ' The export is given the time held in ApplicationVariables.g_dtReceive, not the value
            ' returned by ProcessRowsAndBuild.
            m_dtTransfer = ApplicationVariables.g_dtReceive
            Dim _result As DialogResult = MessageBox.Show("Do you want to import received items to MYOB?", "Export To MYOB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If _result = Windows.Forms.DialogResult.Yes Then
                _strPurchaseOrderNo = clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(ApplicationVariables.gPurchaseOrderID)
                Dim _frmMYOBSynch As New frmMYOBSynch("Purchase Order", m_dtTransfer, _strPurchaseOrderNo, "", False)
                _frmMYOBSynch.ShowDialog()
                ' The export dialog reports problems through ApplicationVariables.g_strError; an
                ' empty or null value gives the success text.
                If String.IsNullOrEmpty(ApplicationVariables.g_strError) Then
                    Me.lblMessage.Text = "Purchase Order was successfully exported to MYOB"
                Else
                    Me.lblMessage.Text = "Purchase Order was exported to MYOB with warnings."
                End If
                Application.DoEvents()
            End If
        Else
            Me.lblMessage.Text = "No item was receive."
            Me.lblMessage.Visible = True
        End If
        ApplicationVariables.g_dtReceive = Now()
    End Sub

    ''' <summary>
    ''' Scans the grid rows and returns True as soon as one row's pending cell is not Nothing. A
    ''' grid with no rows returns False.
    ''' </summary>
    Private Function CheckQuantity(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection) As Boolean
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim rowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = rows.GetEnumerator()
        Dim _blnCanReceive As Boolean = False
        While (rowEnum.MoveNext())
            row = rowEnum.Current()
            If Not row.Cells("PurchaseOrderItemReceivedQty").Value Is Nothing Then
                _blnCanReceive = True
                Exit While
            End If
        End While
        Return _blnCanReceive
    End Function

    ''' <summary>
    ''' For each line that passes the tracking test, this finds the target location and clears the
    ''' stored bin. If the line has an ordered quantity and a positive pending count, it writes a
    ''' receipt record. It then adds the count to the first tracking row of existing inventory at
    ''' the item, site and location, or creates that inventory with one tracking row. After all rows
    ''' the grid is reloaded, which resets pending counts to 0.
    ''' </summary>
    Private Function ProcessRowsAndBuild(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection) As Date
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim rowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = rows.GetEnumerator()
        Dim blnResult As Boolean
        Dim _intQuantity As Int32
        Dim _dtTransferTime As Date

        Dim _lngItemID As Int64
        Dim _lngInventoryID As Int64
        Dim _intPOItemQty As Integer
        Dim _intReceivingQty As Integer


        Dim _lngPurchaseOrderItemID As Int64


        Try
            While (rowEnum.MoveNext())
                row = rowEnum.Current()
                If Not Convert.ToBoolean((row.Cells("ItemTrackedBySerialNumber").Value)) Or Not Convert.ToBoolean((row.Cells("ItemTrackedByPallet").Value)) Or Not Convert.ToBoolean((row.Cells("ItemTrackedByLot").Value)) Then
                    'process items

                    _lngItemID = Convert.ToInt32(row.Cells("ItemID").Value)
                    _lngPurchaseOrderItemID = Convert.ToInt32(row.Cells("PurchaseOrderItemID").Value)
                    _intPOItemQty = Convert.ToInt32(row.Cells("PurchaseOrderItemQty").Value)
                    ' A bin saved by dg_ClickCell decides the location; without one, the item's
                    ' location at this site is used.
                    _lngInventoryID = clsDbiPurchaseOrderItem.GetInventoryID(_lngPurchaseOrderItemID)
                    If _lngInventoryID = Nothing Then
                        ApplicationVariables.gLocationID = clsDbiInventory.GetLocationID(_lngItemID, ApplicationVariables.gSiteID)
                    Else
                        ApplicationVariables.gLocationID = clsDbiInventory.GetLocationIDByInventoryID(_lngInventoryID)
                        'update po item inventoryID to dummy as you will be deducting the stock when you confirm a 
                        'transfer of this item on the opposite add site
                        clsDbiPurchaseOrderItem.Update(_lngPurchaseOrderItemID, New SqlParameter() {New SqlParameter("@InventoryID", 0)})
                    End If
                    If _intPOItemQty > 0 Then

                        If row.Cells("PurchaseOrderItemReceivedQty").Value Is Nothing Then
                            ' Nothing assigns 0 to an Integer, so an empty pending cell skips the
                            ' line at the next test.
                            _intReceivingQty = Nothing
                        Else
                            _intReceivingQty = Convert.ToInt32(row.Cells("PurchaseOrderItemReceivedQty").Value)
                        End If
                        If _intReceivingQty > 0 Then

                            _dtTransferTime = Now()
                            ' The receipt record is written before inventory is looked up, so it
                            ' is kept even if the inventory steps below fail.
                            clsDbiReceivedItem.Insert(_lngPurchaseOrderItemID, _intReceivingQty, Now(), Nothing, Nothing, Nothing)

                            'create / update inventory --> receive to a bin
                            Dim _dsInventory1 As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(_lngItemID, ApplicationVariables.gSiteID, ApplicationVariables.gLocationID)
                            If _dsInventory1.Tables(0).Rows.Count > 0 Then
                                _lngInventoryID = _dsInventory1.Tables(0).Rows(0)("InventoryID")
                                Dim _dsInventoryItemTracking As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryID(_lngInventoryID)
                                If _dsInventoryItemTracking.Tables(0).Rows.Count > 0 Then
                                    Dim _lngInventoryItemTrackingID As Int64 = _dsInventoryItemTracking.Tables(0).Rows(0)("InventoryItemTrackingID")
                                    ' Worked example: a tracking row holding 12 and a pending
                                    ' count of 5 is updated to 17. The inventory total is then
                                    ' recomputed from its tracking rows and stored.
                                    Dim _intCurrentQty As Int32 = _dsInventoryItemTracking.Tables(0).Rows(0)("Quantity")
                                    blnResult = clsGeneralMethods.UpdateInventoryItemTrackingQty(_lngInventoryItemTrackingID, _intCurrentQty + _intReceivingQty)
                                    _intQuantity = clsGeneralMethods.GetInventoryTotalQty(_lngInventoryID)
                                    clsGeneralMethods.UpdateInventoryTotalQty(_lngInventoryID, _intQuantity)
                                    If _lngInventoryItemTrackingID > 0 Then
                                        ' The receive log entry carries the user, order number,
                                        ' supplier and customer held in shared fields, and it is
                                        ' written only for a positive tracking ID.
                                        clsDatabaseFunctions.InventoryReceiveInsert(Date.Now, ApplicationVariables.gUserName, _lngInventoryItemTrackingID, _intReceivingQty, ApplicationVariables.gPoNumber, GetPurchaseOrderSupplier(), ApplicationVariables.gCustomerName, "Purchase Order Receive.")
                                    End If
                                End If
                            Else
                                ' With no inventory at this location, a new record is created,
                                ' read back to get its ID, and given one tracking row holding the
                                ' received count.
                                blnResult = clsDatabaseFunctions.InventoryInsert(_lngItemID, _intReceivingQty, 0, 0, 0, 0, ApplicationVariables.gLocationID)
                                If blnResult Then
                                    _dsInventory1 = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(_lngItemID, ApplicationVariables.gSiteID, ApplicationVariables.gLocationID)
                                    If _dsInventory1.Tables(0).Rows.Count > 0 Then
                                        _lngInventoryID = _dsInventory1.Tables(0).Rows(0)("InventoryID")
                                        blnResult = clsDatabaseFunctions.InventoryItemTrackingInsert(_lngInventoryID, "", 1, 1, "", _intReceivingQty, 0)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End While
            ' Reloading here makes the grid show the new received totals and clears pending counts
            ' before the export prompt.
            PopulateDg()
        Catch ex As Exception
            blnResult = False
            MsgBox("ProcessRowsAndBuild :" & ex.Message)
        Finally
            ' blnResult holds the result of the last inventory write made. If no row reached one,
            ' it stays False and the failure text is shown.
            If blnResult Then
                Me.lblMessage.Visible = True
                Me.lblMessage.Text = "Item(s) received successfully."
            Else
                Me.lblMessage.Visible = True
                Me.lblMessage.Text = "Item(s) cannot be received."
            End If

        End Try
        ' Holds the time of the last line that had a positive pending count; if no line did, it is
        ' the default Date value.
        Return _dtTransferTime
    End Function

    ''' <summary>
    ''' Runs from the constructor and gives the window title. The PO number is used only when the
    ''' query returns exactly one row; otherwise the generic title is used.
    ''' </summary>
    Private Function PurchaseOrderDetails() As String
        Dim strSQL As String = "SELECT iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderSupplierName, iPurchaseOrder.PurchaseOrderDatePlaced, iPurchaseOrder.PurchaseOrderID " & _
                                "FROM iPurchaseOrder INNER JOIN iPurchaseOrderItem ON iPurchaseOrder.PurchaseOrderID = iPurchaseOrderItem.PurchaseOrderID " & _
                                "WHERE iPurchaseOrder.PurchaseOrderID = @PurchaseOrderID"

        Dim _ds As DataSet = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, strSQL, New SqlParameter() {New SqlParameter("@PurchaseOrderID", ApplicationVariables.gPurchaseOrderID)})
        If _ds.Tables(0).Rows.Count = 1 Then
            Return ("Receiving PO No. : " & _ds.Tables(0).Rows(0)("PurchaseOrderNo"))
        Else
            Return "Receiving Items"
        End If
    End Function

    ''' <summary>
    ''' Same query as PurchaseOrderDetails. It returns the supplier name when exactly one row comes
    ''' back and an empty string otherwise, and the receive log entries use it.
    ''' </summary>
    Private Function GetPurchaseOrderSupplier() As String
        Dim strSQL As String = "SELECT iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderSupplierName, iPurchaseOrder.PurchaseOrderDatePlaced, iPurchaseOrder.PurchaseOrderID " & _
                                "FROM iPurchaseOrder INNER JOIN iPurchaseOrderItem ON iPurchaseOrder.PurchaseOrderID = iPurchaseOrderItem.PurchaseOrderID " & _
                                "WHERE iPurchaseOrder.PurchaseOrderID = @PurchaseOrderID"

        Dim _ds As DataSet = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, strSQL, New SqlParameter() {New SqlParameter("@PurchaseOrderID", ApplicationVariables.gPurchaseOrderID)})
        If _ds.Tables(0).Rows.Count = 1 Then
            Return (_ds.Tables(0).Rows(0)("PurchaseOrderSupplierName"))
        Else
            Return ""
        End If
    End Function


    Private Sub btnViewExportError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewExportError.Click
        ' Shows whatever text the last export left in ApplicationVariables.g_strError.
        MessageBox.Show(ApplicationVariables.g_strError, "MYOB Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Disabling the timer first makes each enable show the message for a single interval.
    ''' </summary>
    Private Sub m_tmrMessage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_tmrMessage.Tick
        m_tmrMessage.Enabled = False
        Me.lblMessage.Visible = False
        Application.DoEvents()
    End Sub
End Class
#End Region
