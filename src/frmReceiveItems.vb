Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports CyrofenInventoryBusinessFramework.BusinessObjects
Imports CyrofenInventoryBusinessFramework.ComponentObjects

Partial Public Class frmReceiveItems

    Private ItemID As Long
    Private m_lngInventoryID As Long
    Private InventoryItemTrackingID As Long
    Private InventoryItemTrackingQuantity As Integer
    Private InventoryItemTrackingCheckOutQuantity As Integer

    ' Item tracking by checkboxes
    Private ItemIsTrackedBySerialNumber As Boolean
    Private ItemIsTrackedByPallet As Boolean
    Private ItemIsTrackedByLot As Boolean
    Private ItemIsTrackedByDatecode As Boolean

    ' User Requirement checkboxes
    Private UserRequirementPO As Boolean
    Private UserRequirementSupplier As Boolean
    Private UserRequirementCustomer As Boolean
    Private SerialNumber As String
    Private PalletID As Long
    Private LotID As Long
    Private DateCode As String

    ' Plasma Screen variables
    Private WithEvents tmr As New Timer
    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(strBarcodeData As String) Handles scScanner.BarcodeScanned
        Me.ReceivedData(strBarcodeData)
    End Sub

    ''' <summary>
    ''' The scanner is disabled while one barcode is handled and re-enabled in Finally, including
    ''' after an exception. A barcode is tried in order as an item number, as an already-received
    ''' serial, and then as an inventory record.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            Me.scScanner.Disable()
            btnShowAvailability.Text = "Show Quantity"
            lblMessage.Visible = False

            If (Not String.IsNullOrEmpty(strReceivedData)) Then
                Dim strItemNo As String = clsDbiItem.GetItemNumber(strReceivedData)
                If Not String.IsNullOrEmpty(strItemNo) Then
                    ' Setting txtItem raises txtItem_ValueChanged, which loads tracking,
                    ' requirements and availability for the item.
                    Me.txtItem.Text = clsGeneralMethods.CheckBarcode(strItemNo)
                    Me.ItemID = clsDbiItem.GetID(strItemNo)
                    Me.setAvailability()
                    Me.txtQty.Focus()
                    txtSerialNumber.Text = ""
                Else
                    Dim blnAlreadyReceived As Boolean
                    ' True means this barcode is already recorded as received, so it is reported
                    ' as a duplicate serial.
                    blnAlreadyReceived = clsDbiReceivedItem.Check(strReceivedData)
                    If blnAlreadyReceived = False Then
                        Dim dsInventory As DataSet = clsDbiInventory.GetDataSet(strReceivedData, 0)

                        If dsInventory.Tables(0).Rows.Count <= 0 Then

                            ' With no inventory match the barcode is unknown if no item is chosen
                            ' yet; otherwise it becomes the serial, but only when serial tracking
                            ' is enabled.
                            If String.IsNullOrEmpty(txtItem.Text) Then
                                lblMessage.Text = "Barcode ( " & strReceivedData & " ) scanned is not in system..."
                                lblMessage.Visible = True
                            Else
                                If Me.txtSerialNumber.Enabled Then _
                                    Me.txtSerialNumber.Text = strReceivedData
                            End If
                        Else

                            ' Only the first row is used, whether one row or several match. CType
                            ' on a DBNull column throws, and the exception is written to the log
                            ' with the fields set so far left in place.
                            If dsInventory.Tables(0).Rows.Count = 1 Then

                                Me.txtItem.Text = CType(dsInventory.Tables(0).Rows(0)("ItemNo"), String)
                                Me.txtSerialNumber.Text = CType(dsInventory.Tables(0).Rows(0)("SerialNumber"), String)
                                gPalletID = CType(dsInventory.Tables(0).Rows(0)("PalletID"), Long)
                                Me.txtPallet.Text = CType(dsInventory.Tables(0).Rows(0)("PalletDescription"), String)
                                gLotID = CType(dsInventory.Tables(0).Rows(0)("LotID"), Long)
                                Me.txtLot.Text = CType(dsInventory.Tables(0).Rows(0)("LotDescription"), String)

                                Application.DoEvents()

                            Else


                                Me.txtItem.Text = CType(dsInventory.Tables(0).Rows(0)("ItemNo"), String)
                                Me.txtSerialNumber.Text = CType(dsInventory.Tables(0).Rows(0)("SerialNumber"), String)
                                gPalletID = CType(dsInventory.Tables(0).Rows(0)("PalletID"), Long)
                                Me.txtPallet.Text = CType(dsInventory.Tables(0).Rows(0)("PalletDescription"), String)
                                gLotID = CType(dsInventory.Tables(0).Rows(0)("LotID"), Long)
                                Me.txtLot.Text = CType(dsInventory.Tables(0).Rows(0)("LotDescription"), String)

                                Application.DoEvents()

                            End If


                        End If

                    Else

                        Application.DoEvents()
                        lblMessage.Text = "Serial number, " & strReceivedData & " already exist in the system.."
                        lblMessage.Visible = True
                    End If


                End If
            Else
                ' An empty read waits one second before the scanner is re-enabled in Finally.
                System.Threading.Thread.Sleep(1000)
            End If

        Catch ex As Exception
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
        Finally
            Me.scScanner.Enable()
        End Try
    End Sub


    ''' <summary>
    ''' Clearing txtItem here resets the tracking fields through txtItem_ValueChanged before the
    ''' scanner is unloaded.
    ''' </summary>
    Private Sub frmReceiveItems_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        txtItem.Text = ""
        txtSerialNumber.Text = ""

        scScanner.Unload()
        clsDbiInventoryItemTracking.SetSerialNumberToOne()


    End Sub

    ''' <summary>
    ''' Load populates open POs and shows the user's name. For the configured registered company the
    ''' serial field is relabelled as a length.
    ''' </summary>
    Private Sub frmReceivedItems_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        PopulatePurchaseOrders()

        Me.lblReceivedBy.Text = gFullName

        If LCase(clsDbxConfigurations.GetValue("Registered Company")) = LCase("Example Bedding Ltd") Then
            lblSerialNumber.Text = "Length :"
        End If

        ' Plasma screen
        scScanner.Load(2000)

        Me.txtItem.Focus()

        ' One-shot delay used by the PO selection path; see cmbPO_ValueChanged.
        tmr.Interval = 100
    End Sub

    ''' <summary>
    ''' The scanner is unloaded while the modal picker is open and reloaded afterwards, the same
    ''' pattern used by every picker below. gItemID is set by the picker.
    ''' </summary>
    Private Sub btnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItem.Click

        ' unload plasma screen
        scScanner.Unload()

        Me.btnShowAvailability.Text = "Show Quantity"

        Dim frm As New frmItemSelect(Me)
        frm.ShowDialog()

        If gItemID <> 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemID(gItemID)
            ' Only the text is set; txtItem_ValueChanged loads the rest.
            Me.txtItem.Text = CType(ds.Tables(0).Rows(0)("ItemNo"), String)
            Me.txtQty.Focus()

            txtSerialNumber.Text = ""
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub btnPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPallet.Click

        ' unload plasma screen
        scScanner.Unload()

        Dim frm As New frmPalletSelect
        frm.ShowDialog()

        If gPalletID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.PalletGetDatasetByPalletID(gPalletID)
            Me.txtPallet.Text = CType(ds.Tables(0).Rows(0)("PalletDescription"), String)
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub btnLot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLot.Click

        ' unload plasma screen
        scScanner.Unload()

        Dim frm As New frmLotSelect
        frm.ShowDialog()

        If gLotID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.LotGetDatasetByLotID(gLotID)
            Me.txtLot.Text = CType(ds.Tables(0).Rows(0)("LotDescription"), String)
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' Returns the PO whose number is in txtPONumber, otherwise the PO numbered "None", otherwise
    ''' 0, including when the lookup throws.
    ''' </summary>
    Public Function getPurchaseOrderID() As Long

        Dim lngPOID As Long

        Try
            Dim ds As DataSet = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(Me.txtPONumber.Text, False)

            If ds.Tables(0).Rows.Count > 0 Then
                lngPOID = CType(ds.Tables(0).Rows(0)("PurchaseOrderID"), Long)
            Else
                ds = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo("None", False)

                If ds.Tables(0).Rows.Count > 0 Then
                    lngPOID = CType(ds.Tables(0).Rows(0)("PurchaseOrderID"), Long)
                End If
            End If
        Catch ex As Exception
        End Try

        getPurchaseOrderID = lngPOID

    End Function

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Dim lngMessageReturnNo As Integer
        Dim boolReceiveRecorded As Boolean = False
        Dim strSerialNumber As String

        Dim lngInventoryItemTrackingID As Long
        Dim strPartialSerial As String

        Dim strTemp As String
        Dim Printed As Boolean

        Printed = False

        lblMessage.Visible = False

        Try

            If Me.txtItem.Text = "" Then
                MsgBox("Please enter item no.", MsgBoxStyle.Exclamation, "Item No")
                Exit Sub
            End If

            ' For each requirement, Enabled doubles as the "required" flag, since SetItemTracking
            ' and SetItemReceivedRequirement enable exactly the required fields.
            If Me.txtPONumber.Enabled = True AndAlso Me.txtPONumber.Text = "" Then
                MsgBox("Please enter a PO number.", MsgBoxStyle.Exclamation, "PO Number")
                Exit Sub
            End If

            If Me.txtSupplier.Enabled = True AndAlso Me.txtSupplier.Text = "" Then
                MsgBox("Please enter a supplier.", MsgBoxStyle.Exclamation, "Supplier")
                Exit Sub
            End If

            If Me.txtCustomer.Enabled = True AndAlso Me.txtCustomer.Text = "" Then
                MsgBox("Please enter a customer.", MsgBoxStyle.Exclamation, "Customer")
                Exit Sub
            End If

            If Me.txtPallet.Enabled = True AndAlso Me.txtPallet.Text = "" Then
                MsgBox("Please enter a pallet.", MsgBoxStyle.Exclamation, "Pallet")
                Exit Sub
            End If

            If Me.txtLot.Enabled = True AndAlso Me.txtLot.Text = "" Then
                MsgBox("Please enter a lot.", MsgBoxStyle.Exclamation, "Lot")
                Exit Sub
            End If

            If Me.cmbDateCode.Enabled = True AndAlso Me.cmbDateCode.Value Is Nothing Then
                MsgBox("Please enter a date code.", MsgBoxStyle.Exclamation, "Date Code")
                Exit Sub
            End If

            ' Looked up on every receive; gInventoryID is looked up only when nothing set it
            ' earlier.
            gLocationID = clsDbiInventory.GetLocationID(ItemID, gSiteID)

            If gInventoryID = 0 Then
                gInventoryID = clsDbiInventory.GetInventoryID(ItemID, gSiteID)
            End If


            If Me.txtSerialNumber.Enabled = True Then

                ' Marks the receive as eligible for a serial label, which is printed only after a
                ' successful receive.
                Printed = True

                If Me.txtSerialNumber.Text = "" Then

                    If CInt(Me.txtQty.Value) > 1 Then
                        scScanner.Unload()

                        ' Get the serial number if the receiver fail to scan serial number
                        Dim frm As New frmReceivedBySerial(Me.lblReceivedBy.Text, Me.txtItem.Text, Me.txtPallet.Text, Me.txtLot.Text, CInt(Me.txtQty.Value))
                        frm.ShowDialog()

                        ' load plasma screen
                        scScanner.Load(2000)

                        boolReceiveRecorded = True
                    Else
                        MsgBox("Please enter a serial number.", MsgBoxStyle.Exclamation, "Serial Number")
                    End If

                    ' Exits here whether or not the serial form ran, so nothing below applies to
                    ' this case.
                    Exit Sub
                ElseIf LCase(clsDbxConfigurations.GetValue("Registered Company")) = LCase("Example Bedding Ltd") Then
                    strTemp = "0000000000"
                    strTemp = strTemp + Replace(FormatNumber(Me.txtSerialNumber.Text, 4), ".", "")
                    strTemp = Microsoft.VisualBasic.Right(strTemp, 10)
                    Me.txtSerialNumber.Text = Format(Now, "ddMMyyHHmmss") & strTemp

                    strSerialNumber = Me.txtSerialNumber.Text
                End If
            End If

            ' Recomputed here, after any serial rewrite, because the SerialNumber, PalletID, LotID
            ' and DateCode fields it fills are the keys passed to CheckReceiveItem and
            ' InsertInventoryItemTracking below, not the text boxes.
            setAvailability()


            If Me.txtQty.Value = 0 Then
                MsgBox("Qty to be received must be greater than 0.")
                Exit Sub
            End If


            ' The button caption doubles as the screen's mode ("Receive", "Build" or "Return");
            ' txtItem_ValueChanged switches it by item type.
            If btnReceive.Text = "Build" Then
                ' Build Kit
                Me.lblMessage.Text = clsDatabaseFunctions.BuildKit(gInventoryID, Me.ItemID, CLng(Me.txtQty.Value))
                Me.lblMessage.Visible = True
                Me.txtQty.SelectAll()
                Me.txtQty.Focus()
                Exit Sub
            ElseIf btnReceive.Text = "Return" Then

                ' if item is track, do not scan the kit to remove it from inventory.
                ' user need to return the item from the job instead.

                If clsDbiItem.IsTrack(ItemID) Then

                    ' Tracked kit or assembly returns must not be on a job. An empty result means
                    ' the item is not on one, so its tracking quantity is set to 1 and a "Return
                    ' stock" receive row is written.
                    strPartialSerial = clsDbiInventoryRemove.CheckIfRemovedToJob(txtSerialNumber.Text, lngInventoryItemTrackingID)
                    If String.IsNullOrEmpty(strPartialSerial) Then
                        ' Update inventory item tracking to 1. Assume a return item will always have a quantity of one.
                        clsDbiInventoryItemTracking.Update(lngInventoryItemTrackingID,
                                New SqlParameter("@Quantity", 1))

                        ' Update the inventory receive details.
                        clsDbiInventoryReceive.Insert(Now(), lblReceivedBy.Text, lngInventoryItemTrackingID, 1, "", "", "", "Return stock")
                    Else
                        MessageBox.Show("Item is removed to " & strPartialSerial & " job. You must return item from the job.",
                                        "Return from job", MessageBoxButtons.OK, MessageBoxIcon.Information,
                                        MessageBoxDefaultButton.Button1)

                    End If

                    If btnReceive.Text = "Return" Then
                        Me.lblMessage.Text = "Returned successful."
                        Me.lblMessage.Visible = True

                        Me.btnReceive.Text = "Receive"
                    Else
                        Me.lblMessage.Text = "Received successful."
                        Me.lblMessage.Visible = True
                    End If

                    ' Clearing txtItem resets and disables the tracking fields through
                    ' txtItem_ValueChanged.
                    Me.txtItem.Text = ""

                    Me.btnShowAvailability.Text = "Show Quantity"

                    Me.txtQty.Value = 0
                    Exit Sub
                End If
            End If

            Dim lPurchaseOrderID As Long = getPurchaseOrderID()


            ' MsgBox with OkCancel returns 1 for OK and 2 for Cancel. Either way nothing is
            ' received, so the user must receive again after adding the item.
            If ItemID = 0 Then
                ' Get confirmation to create new item
                lngMessageReturnNo = MsgBox("Item does not exist in the item table. Would you like to create new item?", MsgBoxStyle.OkCancel, "New Item")

                Select Case lngMessageReturnNo
                    Case MsgBoxResult.Ok
                        scScanner.Unload()

                        ' if OK then pop up the item table so that user can add item to the table
                        Dim frm As New frmItemAddEdit()
                        frm.ShowDialog()

                        ' load plasma screen
                        scScanner.Load(2000)
                        Exit Sub
                    Case MsgBoxResult.Cancel
                        MsgBox("Item cannot be found.", MsgBoxStyle.Exclamation, "Item")
                        Exit Sub
                End Select

            ElseIf CInt(Me.txtQty.Value) > 1 And Me.txtSerialNumber.Enabled Then
                scScanner.Unload()

                ' Get the serial number if the receiver fail to scan serial number
                Dim frm As New frmReceivedBySerial(Me.lblReceivedBy.Text, Me.txtItem.Text, Me.txtPallet.Text, Me.txtLot.Text, CInt(Me.txtQty.Value))
                frm.ShowDialog()

                ' load plasma screen
                scScanner.Load(2000)

                boolReceiveRecorded = True
            Else
                ' No inventory row for this item, site and location. The globals are set before
                ' the form opens, since this screen passes it no arguments.
                Dim ds As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(Me.ItemID, gSiteID, gLocationID)

                If ds.Tables(0).Rows.Count = 0 Then
                    lngMessageReturnNo = MsgBox("Inventory does not exist. Would you like to create a new inventory?", MsgBoxStyle.OkCancel, "New Item")

                    Select Case lngMessageReturnNo
                        Case MsgBoxResult.Ok
                            ' if OK then pop up the inventory table so that user can add inventory to the table
                            gInventoryID = 0
                            gItemNo = Me.txtItem.Text
                            gQuantity = CInt(Me.txtQty.Value)

                            scScanner.Unload()

                            Dim frm As New frmInventoryAddEdit()
                            frm.ShowDialog()

                            ' load plasma screen
                            scScanner.Load(2000)

                            boolReceiveRecorded = True
                            Exit Sub
                        Case MsgBoxResult.Cancel
                            boolReceiveRecorded = False
                            Exit Sub
                    End Select
                Else
                    ' Checked against the fields filled by setAvailability. On a mismatch the lot
                    ' and serial are cleared so they must be entered again.
                    If ItemIsTrackedBySerialNumber AndAlso Not (clsDbiInventory.CheckReceiveItem(SerialNumber, LotID)) Then
                        Me.txtLot.Text = ""
                        Me.txtSerialNumber.Text = ""
                        MessageBox.Show("Item serial number does not match with the lot.", "Unmatch Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    InventoryItemTrackingID = clsGeneralMethods.InsertInventoryItemTracking(m_lngInventoryID, ItemIsTrackedBySerialNumber, ItemIsTrackedByPallet, ItemIsTrackedByLot, ItemIsTrackedByDatecode, Me.SerialNumber, Me.PalletID, Me.LotID, Me.DateCode, CInt(Me.txtQty.Value), 0)

                    ' The receive row is written only when the tracking insert returns an id above
                    ' 0; otherwise the "cannot be received" message is shown.
                    If InventoryItemTrackingID > 0 Then
                        clsDatabaseFunctions.InventoryReceiveInsert(Date.Now, Me.lblReceivedBy.Text, InventoryItemTrackingID, CInt(Me.txtQty.Value), Me.cmbPO.Text, Me.txtSupplier.Text, Me.txtCustomer.Text, Me.txtNote.Text)
                        boolReceiveRecorded = True
                    End If
                End If
            End If

            If boolReceiveRecorded = True Then

                If btnReceive.Text = "Return" Then

                    Me.lblMessage.Text = "Returned successful."
                    Me.lblMessage.Visible = True

                    Me.btnReceive.Text = "Receive"
                Else
                    Me.lblMessage.Text = "Received successful."
                    Me.lblMessage.Visible = True
                End If


                Me.txtItem.Text = ""

                Me.btnShowAvailability.Text = "Show Quantity"

                Me.txtQty.Value = 0

                ' Print Serial Label
                If LCase(clsDbxConfigurations.GetValue("Registered Company")) = LCase("Example Bedding Ltd") Then
                    If Printed = True Then
                        clsPrintLabel.PrintProductSerial(strSerialNumber, g_strSerialLabelType1, 1, True, False)
                    End If
                End If

                Printed = False
            Else
                Me.lblMessage.Text = "Item cannot be received"
                Me.lblMessage.Visible = True
            End If


        Catch ex As Exception
            boolReceiveRecorded = False

            MsgBox("btnReceive_Click: " & ex.Message)
        Finally
            ' Cleared after every attempt so the next receive looks the location up again.
            InventoryItemTrackingID = 0
            gLocationID = 0
        End Try
    End Sub

    ''' <summary>
    ''' btnExit is also the form's CancelButton, and the form has no control box, so this handler is
    ''' the user's way out. Open POs are checked for completion before closing.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        'Close this form
        clsGeneralMethods.MarkCompletePurchaseOrders()

        txtItem.Text = ""
        txtSerialNumber.Text = ""

        Me.Close()
    End Sub


    ''' <summary>
    ''' Resolves the inventory record and shows the tracked quantity matching the current serial,
    ''' pallet, lot and date code. With no location for the item it exits without updating the
    ''' button text. With several locations the user picks one, and a cancelled pick leaves
    ''' gInventoryID at 0 and exits.
    ''' </summary>
    Public Sub setAvailability()
        ' check if there is more than 1 location

        Dim INum As Integer

        If gLocationID = 0 Then
            gLocationID = clsDbiInventory.GetLocationID(Me.ItemID, gSiteID)
        End If

        If gInventoryID <= 0 Then
            Dim dsLocations As DataSet = clsDbiInventory.GetLocations(Me.txtItem.Text)

            ' get the number of location that contain the item
            INum = dsLocations.Tables(0).Rows.Count

            ' if there is no location exist then no need for the next procedure.
            If INum = 0 Then
                Exit Sub

            ElseIf INum = 1 Then
                gInventoryID = CType(dsLocations.Tables(0).Rows(0)("InventoryID"), Long)
                gLocationID = CType(dsLocations.Tables(0).Rows(0)("LocationID"), Long)
                m_lngInventoryID = gInventoryID
            ElseIf INum > 1 Then
                gInventoryID = 0

                Dim frm As New frmLocationSelect(Me.txtItem.Text)
                frm.ShowDialog()

                If gInventoryID = 0 Then
                    Exit Sub
                End If
                m_lngInventoryID = gInventoryID
            End If
        Else
            m_lngInventoryID = gInventoryID
        End If

        ' These four fields are the keys later used by btnReceive_Click.
        SerialNumber = getSerialNumber()
        PalletID = clsGeneralMethods.getPalletID(Me.txtPallet.Text)
        LotID = clsGeneralMethods.getLotID(Me.txtLot.Text)
        DateCode = getDateCode()


        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(m_lngInventoryID, SerialNumber, PalletID, LotID, DateCode)

            ' Shows the first matching tracking row's quantity, or 0 when none match.
            If ds.Tables(0).Rows.Count > 0 Then
                InventoryItemTrackingID = CType(ds.Tables(0).Rows(0)("InventoryItemTrackingID"), Long)
                InventoryItemTrackingQuantity = CType(ds.Tables(0).Rows(0)("Quantity"), Integer)

                btnShowAvailability.Text = "Available : " & CType(InventoryItemTrackingQuantity, String)
            Else
                btnShowAvailability.Text = "Available : " & CType(0, String)
            End If
        Catch ex As Exception
            MsgBox("txtPallet_TextChanged " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The three requirement flags are read back after the call; each required field is enabled and
    ''' its label shown in red.
    ''' </summary>
    Private Sub SetItemReceivedRequirement(ByVal ItemID As Long)
        Call clsGeneralMethods.SetItemReceivedRequirement(ItemID, Me.UserRequirementPO, Me.UserRequirementSupplier, Me.UserRequirementCustomer)

        If Me.UserRequirementPO = True Then
            Me.lblPONumber.Appearance.ForeColor = Color.Red
            Me.txtPONumber.Enabled = True
            Me.btnPONumber.Enabled = True
        Else
            Me.lblPONumber.Appearance.ForeColor = Color.Black
            Me.txtPONumber.Enabled = False

            Me.btnPONumber.Enabled = False
        End If


        If Me.UserRequirementSupplier = True Then
            Me.lblSupplier.Appearance.ForeColor = Color.Red
            Me.txtSupplier.Enabled = True
            Me.btnSupplier.Enabled = True
        Else
            Me.lblSupplier.Appearance.ForeColor = Color.Black
            Me.txtSupplier.Enabled = False

            Me.btnSupplier.Enabled = False
        End If

        If Me.UserRequirementCustomer = True Then
            Me.lblCustomer.Appearance.ForeColor = Color.Red
            Me.txtCustomer.Enabled = True
            Me.btnCustomer.Enabled = True
        Else
            Me.lblCustomer.Appearance.ForeColor = Color.Black
            Me.txtCustomer.Enabled = False

            Me.btnCustomer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enabled fields and red labels mark what btnReceive_Click will insist on. A serial-tracked
    ''' item forces the quantity to 1, since each serial is one unit.
    ''' </summary>
    Private Sub SetItemTracking(ByVal ItemID As Long)

        Dim booIsTrackedBySerialNumber As Boolean = False
        Dim booIsTrackedByPallet As Boolean = False
        Dim booIsTrackedByLot As Boolean = False
        Dim booIsTrackedByDatecode As Boolean = False

        Call clsGeneralMethods.SetItemTrackedBy(ItemID, booIsTrackedBySerialNumber, booIsTrackedByPallet, booIsTrackedByLot, booIsTrackedByDatecode)

        Me.ItemIsTrackedBySerialNumber = booIsTrackedBySerialNumber
        Me.ItemIsTrackedByPallet = booIsTrackedByPallet
        Me.ItemIsTrackedByLot = booIsTrackedByLot
        Me.ItemIsTrackedByDatecode = booIsTrackedByDatecode

        ' Set the format of the content
        If Me.ItemIsTrackedBySerialNumber Then
            Me.txtSerialNumber.Enabled = True
            Me.lblSerialNumber.Appearance.ForeColor = Color.Red

            Me.txtQty.Value = 1
        Else
            Me.txtSerialNumber.Enabled = False
            Me.lblSerialNumber.Appearance.ForeColor = Color.Black
        End If

        If Me.ItemIsTrackedByPallet Then
            Me.txtPallet.Enabled = True
            Me.btnPallet.Enabled = True
            Me.lblPallet.Appearance.ForeColor = Color.Red
        Else
            Me.txtPallet.Enabled = False
            Me.btnPallet.Enabled = False
            Me.lblPallet.Appearance.ForeColor = Color.Black
        End If

        If Me.ItemIsTrackedByLot Then
            Me.txtLot.Enabled = True
            Me.btnLot.Enabled = True
            Me.lblLot.Appearance.ForeColor = Color.Red
        Else
            Me.txtLot.Enabled = False
            Me.btnLot.Enabled = False
            Me.lblLot.Appearance.ForeColor = Color.Black
        End If

        If Me.ItemIsTrackedByDatecode Then
            Me.cmbDateCode.Enabled = True
            Me.lblDateCode.Appearance.ForeColor = Color.Red
        Else
            Me.cmbDateCode.Enabled = False
            Me.lblDateCode.Appearance.ForeColor = Color.Black
        End If

    End Sub

    Private Sub btnShowAvailability_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowAvailability.Click

        setAvailability()

    End Sub

    Public Function getInventoryID(ByVal lngItemID As Long) As Long

        Return clsDbiInventory.GetInventoryID(lngItemID, gSiteID)

    End Function

    Public Function getSerialNumber() As String

        If Me.txtSerialNumber.Text <> "" Then

            Return Me.txtSerialNumber.Text
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Gives an empty string when no date is chosen; otherwise a short date in the current
    ''' culture's format.
    ''' </summary>
    Public Function getDateCode() As String

        If Me.cmbDateCode.Value Is Nothing Then
            Return ""
        Else
            Return CDate(Me.cmbDateCode.Value).ToShortDateString
        End If

    End Function

    ''' <summary>
    ''' An empty item clears and disables all tracking fields. Otherwise the item is looked up by
    ''' item number, then by alternate number. Kit and assembly items are received only as returns;
    ''' answering No disables Receive until the item changes.
    ''' </summary>
    Private Sub txtItem_ValueChanged(sender As Object, e As EventArgs) Handles txtItem.ValueChanged
        If String.IsNullOrEmpty(Me.txtItem.Text) Then
            Me.txtSerialNumber.Text = ""
            Me.txtSerialNumber.Enabled = False

            Me.txtPallet.Text = ""
            Me.txtPallet.Enabled = False

            Me.btnPallet.Enabled = False

            Me.txtLot.Text = ""
            Me.txtLot.Enabled = False

            Me.btnLot.Enabled = False

            Me.cmbDateCode.ResetText()

            Me.cmbDateCode.Enabled = False

            Me.lblSerialNumber.Appearance.ForeColor = Color.Black
            Me.lblPallet.Appearance.ForeColor = Color.Black
            Me.lblLot.Appearance.ForeColor = Color.Black
            Me.lblDateCode.Appearance.ForeColor = Color.Black
        Else
            Dim ds As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemNo(Me.txtItem.Text, False)

            If ds.Tables(0).Rows.Count > 0 Then
                Me.ItemID = CType(ds.Tables(0).Rows(0)("ItemID"), Long)
                gItemID = Me.ItemID

                ' Uses the current gLocationID, which may still be 0. With no match gInventoryID
                ' is zeroed so setAvailability resolves the location itself.
                Dim ds2 As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(Me.ItemID, gSiteID, gLocationID)
                If ds2.Tables(0).Rows.Count > 0 Then
                    Me.m_lngInventoryID = CType(ds2.Tables(0).Rows(0)("InventoryID"), Long)

                    gInventoryID = Me.m_lngInventoryID
                Else
                    gInventoryID = 0
                End If


                lblMessage.Text = ""
                btnReceive.Enabled = True


                Dim strItemType As String = clsDatabaseFunctions.ItemGetTypeByItemID(Me.ItemID)

                If strItemType = "Standard" Then
                    SetItemTracking(Me.ItemID)
                    SetItemReceivedRequirement(Me.ItemID)
                    Me.btnReceive.Text = "Receive"
                ElseIf strItemType = "Kit" Then
                    lblMessage.Text = "This is a kit item. Is this a return item?"
                    lblMessage.Visible = True

                    Dim result As DialogResult = MessageBox.Show("This is a kit item. Is this a return item?", "Return Kit Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                    If result = DialogResult.Yes Then

                        btnReceive.Text = "Return"

                        If clsDbiItem.IsTrack(Me.ItemID) = True Then
                            SetItemTracking(Me.ItemID)
                            SetItemReceivedRequirement(Me.ItemID)

                            Application.DoEvents()

                            If Me.txtSerialNumber.Enabled = True Then
                                Me.txtSerialNumber.Focus()
                            End If
                        Else
                            Me.txtQty.Focus()
                        End If

                    Else
                        Me.btnReceive.Enabled = False
                    End If


                ElseIf strItemType = "Assembly" Then
                    lblMessage.Text = "This is a assembly item. Is this a return item?"
                    lblMessage.Visible = True

                    Dim strMessage As String = "This is a assembly item. Is this a return item?"
                    Dim result As DialogResult = System.Windows.Forms.MessageBox.Show(strMessage, "Return Kit Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If result = DialogResult.Yes Then

                        Me.txtQty.Focus()

                        btnReceive.Text = "Return"

                        If clsDbiItem.IsTrack(Me.ItemID) = True Then
                            SetItemTracking(Me.ItemID)
                            SetItemReceivedRequirement(Me.ItemID)

                            Application.DoEvents()

                            If Me.txtSerialNumber.Enabled = True Then
                                Me.txtSerialNumber.Focus()
                            End If

                        Else
                            Me.txtQty.Focus()
                        End If

                    Else
                        Me.btnReceive.Enabled = False
                    End If

                End If

            Else
                ds = clsDatabaseFunctions.ItemGetDatasetByAltItemNo(Me.txtItem.Text, False)

                If ds.Tables(0).Rows.Count > 0 Then
                    Me.ItemID = CType(ds.Tables(0).Rows(0)("ItemID"), Long)

                    Dim ds2 As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(Me.ItemID, gSiteID, gLocationID)

                    If ds2.Tables(0).Rows.Count > 0 Then
                        Me.m_lngInventoryID = CType(ds2.Tables(0).Rows(0)("InventoryID"), Long)

                        gInventoryID = Me.m_lngInventoryID
                    End If

                    SetItemTracking(Me.ItemID)
                    SetItemReceivedRequirement(Me.ItemID)

                Else
                    Me.txtSerialNumber.Text = ""
                    Me.txtSerialNumber.Enabled = False

                    Me.txtPallet.Text = ""
                    Me.txtPallet.Enabled = False

                    Me.btnPallet.Enabled = False

                    Me.txtLot.Text = ""
                    Me.txtLot.Enabled = False

                    Me.btnLot.Enabled = False

                    Me.cmbDateCode.ResetText()

                    Me.cmbDateCode.Enabled = False

                    Me.lblSerialNumber.Appearance.ForeColor = Color.Black
                    Me.lblPallet.Appearance.ForeColor = Color.Black
                    Me.lblLot.Appearance.ForeColor = Color.Black
                    Me.lblDateCode.Appearance.ForeColor = Color.Black
                End If
            End If

            ' Runs for any non-empty text, including numbers not found in either lookup.
            setAvailability()
        End If
    End Sub

    Private Sub lblPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ' unload plasma screen
        scScanner.Unload()

        Dim frm As New frmPalletSelect
        frm.ShowDialog()

        If gPalletID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.PalletGetDatasetByPalletID(gPalletID)
            Me.txtPallet.Text = CType(ds.Tables(0).Rows(0)("PalletDescription"), String)
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub lblLot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ' unload plasma screen
        scScanner.Unload()

        Dim frm As New frmLotSelect
        frm.ShowDialog()

        If gLotID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.LotGetDatasetByLotID(gLotID)
            Me.txtLot.Text = CType(ds.Tables(0).Rows(0)("LotDescription"), String)
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub btnPONumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPONumber.Click


        ' unload plasma screen
        scScanner.Unload()

        gItemID = ItemID
        Dim frm As New frmPurchaseOrderSelect(Me)
        frm.ShowDialog()

        If gPurchaseOrderID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderID(gPurchaseOrderID)

            If ds.Tables(0).Rows.Count > 0 Then
                Me.txtPONumber.Text = CType(ds.Tables(0).Rows(0)("PurchaseOrderNo"), String)
            End If
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub btnSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplier.Click


        ' unload plasma screen
        scScanner.Unload()

        ' frmCompanySelect reads gCompanyType to know which kind of company to list; gCompanyID
        ' holds the pick.
        gCompanyType = "Supplier"
        Dim frm As New frmCompanySelect(Me)
        frm.ShowDialog()

        If gCompanyID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)

            If ds.Tables(0).Rows.Count > 0 Then
                Me.txtSupplier.Text = CType(ds.Tables(0).Rows(0)("CompanyName"), String)
            End If
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    Private Sub btnCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomer.Click


        ' unload plasma screen
        scScanner.Unload()

        gCompanyType = "Customer"
        Dim frm As New frmCompanySelect(Me)
        frm.ShowDialog()

        If gCompanyID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)

            If ds.Tables(0).Rows.Count > 0 Then
                Me.txtCustomer.Text = CType(ds.Tables(0).Rows(0)("CompanyName"), String)
            End If
        End If

        ' load plasma screen
        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' Selecting all lets a typed or scanned quantity replace the old one.
    ''' </summary>
    Private Sub txtQty_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.GotFocus
        Me.txtQty.SelectAll()
    End Sub

    ''' <summary>
    ''' Lists only open POs. A failure leaves the combo as it was.
    ''' </summary>
    Private Sub PopulatePurchaseOrders()
        Try
            Dim result As DataSet
            Dim params = New SqlParameter() _
            {
                New SqlParameter("@PurchaseOrderIsClosed", False)
            }
            result = clsDbiPurchaseOrder.GetDataSet(params)
            Me.cmbPO.DataSource = result
            cmbPO.ValueMember = "PurchaseOrderID"
            cmbPO.DisplayMember = "PurchaseOrderNo"
            Me.cmbPO.DataBind()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only PurchaseOrderNo stays visible, captioned "PO Number".
    ''' </summary>
    Private Sub cmbPO_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPO.InitializeLayout
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderID").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderNo").Width = 250
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderNo").Header.Caption = "PO Number"
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderDateRequired").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderIsClosed").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderNote").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderStatus").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("iSupplierCompanyID").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderRequisitioner").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderConfirmingTo").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderShipTo").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderShipvia").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderSupplierName").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderSupplierEmail").Hidden = True
        cmbPO.DisplayLayout.Bands(0).Columns("PurchaseOrderModified").Hidden = True
    End Sub
    ''' <summary>
    ''' The PO dialog is not opened here; the timer opens it about 100 ms later, after this event
    ''' has finished.
    ''' </summary>
    Private Sub cmbPO_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPO.ValueChanged
        If Not cmbPO.Value = Nothing Then
            gPurchaseOrderID = CType(Me.cmbPO.Value, Long)
            tmr.Enabled = True
        End If
    End Sub

    Private Sub btnPOSelect_Click(sender As Object, e As EventArgs) Handles btnPOSelect.Click
        Dim frm As New frmPurchaseOrderSelect(Me)
        frm.ShowDialog()

        ' Setting Value can also raise ValueChanged, which enables the timer as well; both starts
        ' still give a single tick.
        cmbPO.Value = gPurchaseOrderID
        tmr.Enabled = True
    End Sub
    ''' <summary>
    ''' The timer is disabled first so each start gives exactly one tick. Clearing cmbPO afterwards
    ''' lets the same PO be picked again; the resulting ValueChanged is ignored because of the
    ''' Nothing check, so no new tick is queued.
    ''' </summary>
    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        tmr.Enabled = False
        Me.scScanner.Unload()
        gCustomerName = Me.txtCustomer.Text
        gUserName = Me.lblReceivedBy.Text
        gPoNumber = Me.cmbPO.Text
        If gPurchaseOrderID > 0 Then
            Dim frm As New frmReceivedByPO
            frm.ShowDialog()

        End If
        Me.PopulatePurchaseOrders()

        Me.scScanner.Load(2000)
        Me.cmbPO.Value = Nothing
    End Sub

    ''' <summary>
    ''' Lot and pallet are filled only when those fields are enabled, that is, only when the item is
    ''' tracked by them.
    ''' </summary>
    Private Sub txtSerialNumber_ValueChanged(sender As Object, e As EventArgs) Handles txtSerialNumber.ValueChanged
        If Not String.IsNullOrEmpty(txtSerialNumber.Text) Then
            Dim ds As DataSet
            If btnReceive.Text = "Return" Then

                Select Case clsDbiInventoryItemTracking.CheckInSystem(txtSerialNumber.Text)
                    Case clsDbiInventoryItemTracking.Inventory_Status.InSystem_Instock
                        ds = clsDbiInventoryItemTracking.GetDetails(txtSerialNumber.Text)
                        If txtLot.Enabled Then
                            txtLot.Text = ds.Tables(0).Rows(0)("LotDescription")
                        End If
                        If txtPallet.Enabled Then
                            txtPallet.Text = ds.Tables(0).Rows(0)("PalletDescription")
                        End If
                    Case clsDbiInventoryItemTracking.Inventory_Status.InSystem_Already
                        MessageBox.Show("Can not return item that is already in the system.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Case Else
                        MessageBox.Show("Can not return item that is not in the system.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                End Select
            Else
                Select Case clsDbiInventoryItemTracking.CheckInSystem(txtSerialNumber.Text)
                    Case clsDbiInventoryItemTracking.Inventory_Status.InSystem_Instock
                        ds = clsDbiInventoryItemTracking.GetDetails(txtSerialNumber.Text)
                        If ds.Tables(0).Rows.Count > 0 Then
                            If txtLot.Enabled Then
                                txtLot.Text = ds.Tables(0).Rows(0)("LotDescription")
                            End If
                            If txtPallet.Enabled Then
                                txtPallet.Text = ds.Tables(0).Rows(0)("PalletDescription")
                            End If
                        Else
                            txtLot.Text = ""
                            txtPallet.Text = ""
                        End If
                    Case clsDbiInventoryItemTracking.Inventory_Status.InSystem_Already
                        MessageBox.Show("Can not return item that is already in the system.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                End Select
            End If
        End If
    End Sub
End Class
