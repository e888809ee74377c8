Public Class frmUserCheckOutItems
    Dim ItemID As Long
    Dim InventoryID As Long
    Dim InventoryItemTrackingID As Long
    Dim InventoryItemTrackingQuantity As Integer
    Dim InventoryItemTrackingCheckOutQuantity As Integer
    Dim SerialNumber As String
    Dim PalletID As Long
    Dim LotID As Long
    Dim DateCode As String
    Private WithEvents scScanner As clsPosHardware = New clsPosHardware

    Private Sub scScanner_BarcodeScanned(strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    Private Sub ReceivedData(strReceivedData As String)
        Try
            ' The scanner stays disabled while a scan is handled, so a second scan cannot start a
            ' lookup mid-way. It is enabled again after the Try block on every path, including
            ' after a reload.
            scScanner.Disable()
            lblMessage.Visible = False
            If Not String.IsNullOrEmpty(strReceivedData) Then
                Dim strItemNumber As String = clsDbiItem.GetItemNumber(strReceivedData)
                If Not String.IsNullOrEmpty(strItemNumber) Then
                    ' Setting txtItem.Text raises txtItem_ValueChanged, which reloads tracking
                    ' fields, due date and availability before the rest of this block runs.
                    txtItem.Text = clsGeneralMethods.CheckBarcode(strItemNumber)
                    lblItemDescription.Text = clsDbiItem.GetDescritpion(strItemNumber)
                    txtQty.Focus()
                    txtSerialNumber.Text = ""
                Else
                    ' A barcode that is not an item number is taken as a serial number, but only
                    ' while the current item is tracked by serial.
                    If txtSerialNumber.Enabled Then
                        txtSerialNumber.Text = strReceivedData
                    Else
                        lblMessage.Text = "Barcode (" & strReceivedData & ") scanned is not in system..."
                        lblMessage.Visible = True
                    End If
                End If
            Else
                ' Empty scan data only causes a one second pause before the scanner is enabled
                ' again.
                System.Threading.Thread.Sleep(1000)
            End If
        Catch exThread As Exception
            clsGeneralMethods.WriteToLogFile("ReceivedData", exThread.Message)

            ' After a failure the scanner is unloaded and loaded again so the next scan starts
            ' from a fresh device session.
            scScanner.Unload()
            System.Windows.Forms.Application.DoEvents()
            scScanner.Load(2000)
        End Try
        scScanner.Enable()
    End Sub

    Private Sub frmCheckOutItems_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        txtItem.Text = ""
        txtSerialNumber.Text = ""
        ' The globals are reset so the next opening of this screen does not reuse the last chosen
        ' inventory row or location.
        gInventoryID = 0
        gLocationID = 0
        scScanner.Unload()
    End Sub

    Private Sub frmCheckOutItems_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        lbl.Text = gFullName
        txtItem.Focus()
        scScanner.Load(2000)
    End Sub

    Private Sub btnJob_Click(sender As System.Object, e As System.EventArgs) Handles btnJob.Click
        ' The scanner is unloaded while the modal picker is open and loaded again afterwards; the
        ' other picker buttons follow the same order.
        scScanner.Unload()

        Dim frm As New frmJobSelect
        frm.ShowDialog()

        ' A gJobID of zero or less leaves the job field unchanged.
        If gJobID > 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.JobGetDatasetByJobID(gJobID)

            txtJob.Text = ds.Tables(0).Rows(0).Item("JobNo")
        End If

        scScanner.Load(2000)
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        txtItem.Text = ""
        txtSerialNumber.Text = ""
        Me.Close()
    End Sub

    Private Sub btnCheckOut_Click(sender As System.Object, e As System.EventArgs) Handles btnCheckOut.Click
        Dim clsResult As Boolean
        Dim strMessage As String
        Dim lngJobID As Long
        Dim intInventoryItemTrackingCheckOutQuantity As Integer
        Dim intInventoryTotalQty As Integer

        lblMessage.Visible = False

        If txtItem.Text = "" Then
            MsgBox("Please enter item no.", MsgBoxStyle.Exclamation, "Item No")
            Exit Sub
        End If

        If txtSerialNumber.Enabled Then
            If txtSerialNumber.Text = "" Then
                MsgBox("Please enter a serial number.", MsgBoxStyle.Exclamation, "Serial Number")
                Exit Sub
            End If
        End If

        If txtPallet.Enabled Then
            If txtPallet.Text = "" Then
                MsgBox("Please enter a pallet.", MsgBoxStyle.Exclamation, "Pallet")
                Exit Sub
            End If
        End If

        If txtLot.Enabled Then
            If txtLot.Text = "" Then
                MsgBox("Please enter a lot.", MsgBoxStyle.Exclamation, "Lot")
                Exit Sub
            End If
        End If

        If cmbDateCode.Enabled Then
            If cmbDateCode.Value Is Nothing Then
                MsgBox("Please enter a date code.", MsgBoxStyle.Exclamation, "Date Code")
                Exit Sub
            End If
        End If

        ' Once a tracking row has been loaded, its cached quantities are used as they are; they
        ' are refreshed only by Show Quantity or a change of item number.
        If InventoryItemTrackingID = 0 Then
            setAvailability()
        End If

        ' Either a first name or a job is required; a last name alone is not enough.
        If String.IsNullOrEmpty(txtFirstName.Text) And String.IsNullOrEmpty(txtJob.Text) Then
            MsgBox("No job or name have been selected. Please select a job or enter a name.", MsgBoxStyle.Exclamation, "Check Out")
            Exit Sub
        End If

        If (txtQty.Value = 0) Then
            MsgBox("Qty to be checked out must be greater than 0.", MsgBoxStyle.Exclamation, "Check Out")
            Exit Sub
        End If

        If (txtQty.Value > InventoryItemTrackingQuantity) Then
            MsgBox("Qty to be checked out cannot be greater than the qty available.", MsgBoxStyle.Exclamation, "Check Out")
            Exit Sub
        End If

        Dim strName As String = clsDbContacts.GetName(g_lngContactID)

        Try
            ' The checked-out count rises by the amount taken and the on-hand count falls by the
            ' same amount, e.g. checked out 3 and on hand 10 with 2 taken gives 5 and 8.
            intInventoryItemTrackingCheckOutQuantity = InventoryItemTrackingCheckOutQuantity + txtQty.Value
            clsResult = clsGeneralMethods.UpdateInventoryItemTrackingCheckOutQty(InventoryItemTrackingID, intInventoryItemTrackingCheckOutQuantity)
            clsResult = clsGeneralMethods.UpdateInventoryItemTrackingQty(InventoryItemTrackingID, InventoryItemTrackingQuantity - txtQty.Value)
            ' This read comes after both tracking updates; keep that order if the total is derived
            ' from tracking rows.
            intInventoryTotalQty = clsGeneralMethods.GetInventoryTotalQty(InventoryID)
            clsResult = clsGeneralMethods.UpdateInventoryTotalQty(InventoryID, intInventoryTotalQty)

            lngJobID = clsGeneralMethods.getJobID(txtJob.Text)
            If lngJobID > 0 Then
                clsResult = clsDatabaseFunctions.JobItemInsert(lngJobID, ItemID, txtQty.Value)
            End If

            ' clsResult holds only the result of the last call made: JobItemInsert when a job
            ' matched, otherwise UpdateInventoryTotalQty.
            If clsResult Then
                clsDbiInventoryCheckOut.Insert(InventoryItemTrackingID, cmbCheckOutDate.Value, txtSite.Text, txtLocation.Text, txtQty.Value, txtNote.Text, txtFirstName.Text, txtLastName.Text, txtJob.Text, cmbCheckOutDueDate.Value, strName, False, Nothing, False)
            End If
        Catch ex As Exception
            clsResult = False
            MsgBox("btnCheckOut_Click: " & ex.Message)
        Finally
            ' Only the item, quantity and recipient fields are cleared on success; serial, pallet,
            ' lot, date code and note keep their values.
            If clsResult Then
                lblMessage.Visible = True
                lblMessage.Text = "Check Out completed."
                txtItem.Text = ""
                btnShowAvailability.Text = "Show Quantity"
                txtQty.Value = 0
                txtFirstName.Text = ""
                txtLastName.Text = ""
                txtSite.Text = ""
                txtLocation.Text = ""
                txtJob.Text = ""
            Else
                lblMessage.Visible = True
                lblMessage.Text = "Check Out cannot be made."
            End If
        End Try
    End Sub

    ''' <summary>
    ''' An enabled field marks a required value: btnCheckOut checks each tracking field only while
    ''' it is enabled. Red labels show which ones apply.
    ''' </summary>
    Private Sub SetItemTracking(ByVal ItemID As Long)
        Dim blnTrackBySerialNumber As Boolean = False
        Dim blnTrackByPallet As Boolean = False
        Dim blnTrackByLot As Boolean = False
        Dim blnTrackByDateCode As Boolean = False

        Call clsGeneralMethods.SetItemTrackedBy(ItemID, blnTrackBySerialNumber, blnTrackByPallet, blnTrackByLot, blnTrackByDateCode)

        If blnTrackBySerialNumber = True Then
            ' The serial is always cleared, while pallet and lot text is kept when the item still
            ' tracks by them.
            txtSerialNumber.Text = ""
            txtSerialNumber.Enabled = True
            lblSerialNumber.Appearance.ForeColor = Color.Red
            btnSerialNumber.Enabled = True
        Else
            txtSerialNumber.Text = ""
            txtSerialNumber.Enabled = False
            lblSerialNumber.Appearance.ForeColor = Color.Black
            btnSerialNumber.Enabled = False
        End If
        If blnTrackByPallet = True Then
            txtPallet.Enabled = True
            btnPallet.Enabled = True
            lblPallet.Appearance.ForeColor = Color.Red
        Else
            txtPallet.Text = ""
            txtPallet.Enabled = False
            btnPallet.Enabled = False
            lblPallet.Appearance.ForeColor = Color.Black
        End If
        If blnTrackByLot = True Then
            txtLot.Enabled = True
            btnLot.Enabled = True
            lblLot.Appearance.ForeColor = Color.Red
        Else
            txtLot.Text = ""
            txtLot.Enabled = False
            btnLot.Enabled = False
            lblLot.Appearance.ForeColor = Color.Black
        End If
        If blnTrackByDateCode = True Then
            cmbDateCode.Enabled = True
            lblDateCode.Appearance.ForeColor = Color.Red
        Else
            cmbDateCode.ResetText()
            cmbDateCode.Enabled = False
            lblDateCode.Appearance.ForeColor = Color.Black
        End If
    End Sub

    Private Sub btnItem_Click(sender As System.Object, e As System.EventArgs) Handles btnItem.Click
        scScanner.Unload()

        Dim frm As New frmInventorySelect
        frm.ShowDialog()

        If gItemID <> 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.ItemGetDatasetByItemID(gItemID)
            txtItem.Text = ds.Tables(0).Rows(0).Item("ItemNo")
            lblItemDescription.Text = ds.Tables(0).Rows(0).Item("ItemDescription")
        End If

        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' This runs on every change of the text, so each keystroke or scan triggers the database
    ''' lookups below.
    ''' </summary>
    Private Sub txtItem_ValueChanged(sender As Object, e As System.EventArgs) Handles txtItem.ValueChanged
        Dim intDueDateLength As Integer
        Dim ds As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemNo(txtItem.Text, False)

        If ds.Tables(0).Rows.Count > 0 Then

            ItemID = ds.Tables(0).Rows(0).Item("ItemID")

            intDueDateLength = ds.Tables(0).Rows(0).Item("ItemCheckoutLength")
            ' The due date counts from the current time, e.g. an ItemCheckoutLength of 14 gives
            ' the same time of day two weeks ahead.
            cmbCheckOutDueDate.Value = DateTime.Now.AddDays(intDueDateLength)
            lblItemDescription.Text = clsDbiItem.GetDescription(ItemID)
            Application.DoEvents()

            Dim ds1 As DataSet = clsDbiInventory.GetLocations(txtItem.Text)

            ' No location leaves tracking fields and availability as they were; one location is
            ' taken directly; several show a picker, where a gInventoryID still at zero means none
            ' was chosen.
            If ds1.Tables(0).Rows.Count = 0 Then
                Exit Sub
            ElseIf ds1.Tables(0).Rows.Count = 1 Then
                gInventoryID = ds1.Tables(0).Rows(0).Item("InventoryID")
                gLocationID = ds1.Tables(0).Rows(0).Item("LocationID")
            ElseIf ds1.Tables(0).Rows.Count > 1 Then
                gInventoryID = 0
                Dim frm As New frmLocationSelect(txtItem.Text)
                frm.ShowDialog()

                If gInventoryID = 0 Then
                    Exit Sub
                End If

            End If

            Dim ds2 As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(ItemID, gSiteID, gLocationID)
            If ds2.Tables(0).Rows.Count > 0 Then
                InventoryID = ds2.Tables(0).Rows(0).Item("InventoryID")
                gInventoryID = InventoryID
            End If

            SetItemTracking(ItemID)

            setAvailability()
        Else
            ' The alternate item number path sets neither the due date nor the availability.
            ds = clsDatabaseFunctions.ItemGetDatasetByAltItemNo(txtItem.Text, False)
            If ds.Tables(0).Rows.Count > 0 Then

                ItemID = ds.Tables(0).Rows(0).Item("ItemID")

                Dim ds2 As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(ItemID, gSiteID, gLocationID)
                If ds2.Tables(0).Rows.Count > 0 Then
                    InventoryID = ds2.Tables(0).Rows(0).Item("InventoryID")
                    gInventoryID = InventoryID
                End If

                SetItemTracking(ItemID)
            Else
                ' An unknown item disables every tracking input, so check-out validation skips
                ' them.
                txtSerialNumber.Text = ""
                txtSerialNumber.Enabled = False
                txtPallet.Text = ""
                txtPallet.Enabled = False
                btnPallet.Enabled = False
                txtLot.Text = ""
                txtLot.Enabled = False
                btnLot.Enabled = False
                cmbDateCode.ResetText()
                cmbDateCode.Enabled = False
                lblSerialNumber.Appearance.ForeColor = Color.Black
                lblPallet.Appearance.ForeColor = Color.Black
                lblLot.Appearance.ForeColor = Color.Black
                lblDateCode.Appearance.ForeColor = Color.Black
            End If
        End If
    End Sub

    Private Sub setAvailability()
        ' A positive gInventoryID skips the location lookup and any location prompt.
        If gInventoryID <= 0 Then
            Dim ds1 As DataSet = clsDbiInventory.GetLocations(txtItem.Text)
            If ds1.Tables(0).Rows.Count = 0 Then
                Exit Sub
            ElseIf ds1.Tables(0).Rows.Count = 1 Then
                gInventoryID = ds1.Tables(0).Rows(0).Item("InventoryID")
                gLocationID = ds1.Tables(0).Rows(0).Item("LocationID")
            ElseIf ds1.Tables(0).Rows.Count > 1 Then
                gInventoryID = 0
                Dim frm As New frmLocationSelect(txtItem.Text)
                frm.ShowDialog()

                If gInventoryID = 0 Then
                    Exit Sub
                End If

            End If
        End If

        InventoryID = gInventoryID
        ' Unused tracking values are passed as empty strings or as whatever the helper lookups
        ' return for empty text.
        SerialNumber = getSerialNumber()
        PalletID = clsGeneralMethods.getPalletID(txtPallet.Text)
        LotID = clsGeneralMethods.getLotID(txtLot.Text)
        ' ToShortDateString follows the current culture, so the date code key depends on the
        ' machine's regional settings.
        DateCode = getDateCode()

        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(InventoryID, SerialNumber, PalletID, LotID, DateCode)

            ' Only the first matching tracking row is used.
            If ds.Tables(0).Rows.Count > 0 Then
                InventoryItemTrackingID = ds.Tables(0).Rows(0).Item("InventoryItemTrackingID")
                InventoryItemTrackingQuantity = ds.Tables(0).Rows(0).Item("Quantity")
                InventoryItemTrackingCheckOutQuantity = ds.Tables(0).Rows(0).Item("CheckOutQuantity")
                btnShowAvailability.Text = "Available : " & InventoryItemTrackingQuantity
            Else
                btnShowAvailability.Text = "Available : 0"
            End If
        Catch ex As Exception
            MsgBox("btnShowAvailability_Click " & ex.Message)
        End Try
    End Sub

    Private Sub btnShowAvailability_Click(sender As System.Object, e As System.EventArgs) Handles btnShowAvailability.Click
        setAvailability()
    End Sub

    Public Function getInventoryID(ByVal ItemID As Long) As Long
        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(ItemID, gSiteID, gLocationID)

            ' With no matching row the function returns the default of zero.
            If ds.Tables(0).Rows.Count > 0 Then
                getInventoryID = ds.Tables(0).Rows(0).Item("InventoryID")
            End If
        Catch ex As Exception
            getInventoryID = 0
            MsgBox("getInventoryID " & ex.Message)
        End Try
    End Function

    Public Function getSerialNumber() As String
        If (txtSerialNumber.Text <> "") Then
            getSerialNumber = txtSerialNumber.Text
        Else
            getSerialNumber = ""
        End If
    End Function

    Public Function getDateCode() As String
        If cmbDateCode.Value Is Nothing Then
            getDateCode = ""
        Else
            getDateCode = CDate(cmbDateCode.Value).ToShortDateString
        End If
    End Function

    Private Sub btnPallet_Click(sender As System.Object, e As System.EventArgs) Handles btnPallet.Click
        scScanner.Unload()

        Dim frm As New frmPalletSelect
        frm.ShowDialog()

        If gPalletID > 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.PalletGetDatasetByPalletID(gPalletID)

            txtPallet.Text = ds.Tables(0).Rows(0).Item("PalletDescription")
        End If

        scScanner.Load(2000)
    End Sub

    Private Sub btnLot_Click(sender As System.Object, e As System.EventArgs) Handles btnLot.Click
        scScanner.Unload()

        Dim frm As New frmLotSelect
        frm.ShowDialog()

        If gLotID > 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.LotGetDatasetByLotID(gLotID)

            txtLot.Text = ds.Tables(0).Rows(0).Item("LotDescription")
        End If

        scScanner.Load(2000)
    End Sub

    Private Sub btnSerialNumber_Click(sender As System.Object, e As System.EventArgs) Handles btnSerialNumber.Click
        scScanner.Unload()

        Dim frm As New frmSerialNumberSelect
        frm.ShowDialog()

        If g_strSerialNumber <> "" Then
            txtSerialNumber.Text = g_strSerialNumber
        End If

        scScanner.Load(2000)
    End Sub

    Private Sub txtQty_GotFocus(sender As Object, e As System.EventArgs) Handles txtQty.GotFocus
        ' Selecting all lets a typed or scanned quantity replace the existing value instead of
        ' being appended to it.
        txtQty.SelectAll()
    End Sub
End Class
