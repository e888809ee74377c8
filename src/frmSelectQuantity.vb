Public Class frmSelectQuantity

    ''' <summary>
    ''' 0 means no tracking row has been found yet.
    ''' </summary>
    Private InventoryItemTrackingID As Long
    Private InventoryItemTrackingQuantity As Integer
    Private WithEvents scScanner As New clsPosHardware()

    'Firing of driver Event
    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    'Post Barcode Process.
    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try

            ' The scanner stays disabled while one scan is handled, so scans do not overlap. It is
            ' enabled again below the Try, even after an error.
            scScanner.Disable()

            If Not String.IsNullOrEmpty(strReceivedData) Then
                Dim ItemNo As String = clsDbiItem.GetItemNumber(strReceivedData)

                If Not String.IsNullOrEmpty(ItemNo) Then
                    ' The scan goes into the serial box only when the item is tracked by serial
                    ' number. A matched item number is used, otherwise the raw text.
                    If txtSerialNumber.Enabled = True Then
                        txtSerialNumber.Text = ItemNo
                    End If
                    ' look up the Item Number in the database

                    Dim ItemDataSet As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemNo(ItemNo, False)
                Else
                    If txtSerialNumber.Enabled = True Then
                        txtSerialNumber.Text = strReceivedData
                    End If

                End If
            Else
                ' An empty scan blocks the UI thread for one second.
                System.Threading.Thread.Sleep(1000)
            End If

        Catch ex As Exception
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            ' After an error the scanner is unloaded and loaded again. DoEvents lets pending
            ' window messages run in between.
            scScanner.Unload()
            System.Windows.Forms.Application.DoEvents()
            scScanner.Load(2000)
        End Try
        scScanner.Enable()
    End Sub

    Private Sub frmSelectQuantity_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This releases the scanner claimed in Load.
        scScanner.Unload()
    End Sub
    Private Sub frmSelectQuantity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblItemNo.Text = ApplicationVariables.gItemNo
        scScanner.Load(2000)

        btnShowAvailability.Text = "Show available"
        Call SetItemTracking(ApplicationVariables.gItemID)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPallet.Click
        Dim frmSelect As New frmPalletSelect

        frmSelect.ShowDialog()

        ' gPalletID is not cleared before the dialog opens, so an ID left over from earlier also
        ' loads a description.
        If ApplicationVariables.gPalletID > 0 Then
            Dim PalletDataset As DataSet = clsDatabaseFunctions.PalletGetDatasetByPalletID(ApplicationVariables.gPalletID)
            txtPallet.Text = CType(PalletDataset.Tables(0).Rows(0)("PalletDescription"), String)
        End If


    End Sub

    Private Sub btnLot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLot.Click
        Dim frmSelect As New frmLotSelect

        frmSelect.ShowDialog()

        If ApplicationVariables.gLotID > 0 Then
            Dim LotDataset As DataSet = clsDatabaseFunctions.LotGetDatasetByLotID(ApplicationVariables.gLotID)
            txtLot.Text = CType(LotDataset.Tables(0).Rows(0)("LotDescription"), String)
        End If
    End Sub

    Private Sub btnShowAvailability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAvailability.Click
        Dim Var_InventoryID As Long = getInventoryID(ApplicationVariables.gItemID)
        Dim Var_SerialNumber As String = getSerialNumber()
        Dim Var_PalletID As Long
        Dim Var_LotID As Long
        Dim Var_DateCode As String

        Var_PalletID = getPalletID(txtPallet.Text)
        Var_LotID = getLotID(txtLot.Text)
        Var_DateCode = getDateCode()

        Try
            Dim InventoryItemTrackingDataset As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(Var_InventoryID, Var_SerialNumber, Var_PalletID, Var_LotID, Var_DateCode)

            If InventoryItemTrackingDataset.Tables(0).Rows.Count > 0 Then
                ' These saved values are used later by Select. When no row is found they keep
                ' their earlier values, and only the caption shows 0.
                InventoryItemTrackingID = CType(InventoryItemTrackingDataset.Tables(0).Rows(0)("InventoryItemTrackingID"), Long)
                InventoryItemTrackingQuantity = CType(InventoryItemTrackingDataset.Tables(0).Rows(0)("Quantity"), Integer)
                btnShowAvailability.Text = "Available : " & InventoryItemTrackingQuantity
            Else
                btnShowAvailability.Text = "Available : 0"
            End If
        Catch ex As Exception
            MsgBox("txtPallet_TextChanged " & ex.Message)

        End Try

    End Sub

#Region "Select Quantity Functions"
    Private Sub SetItemTracking(ByVal ItemID As Long)
        Dim ItemTrackedBySerialNo As Boolean = False
        Dim ItemTrackedByPalletID As Boolean = False
        Dim ItemTrackedByLotID As Boolean = False
        Dim ItemTrackedByDateCode As Boolean = False

        ' Any flag still False after this call leaves its field disabled. Red labels mark the
        ' fields that are tracked.
        clsGeneralMethods.SetItemTrackedBy(ItemID, ItemTrackedBySerialNo, ItemTrackedByPalletID, ItemTrackedByLotID, ItemTrackedByDateCode)

        If ItemTrackedBySerialNo = True Then
            txtSerialNumber.Enabled = True
            lblSerialNumber.Appearance.ForeColor = Color.Red
        Else
            txtSerialNumber.Enabled = False
            lblSerialNumber.Appearance.ForeColor = Color.Black
        End If

        If ItemTrackedByPalletID = True Then
            txtPallet.Enabled = True
            btnPallet.Enabled = True
            lblPallet.Appearance.ForeColor = Color.Red
        Else
            txtPallet.Enabled = False
            btnPallet.Enabled = False
            lblPallet.Appearance.ForeColor = Color.Black
        End If

        If ItemTrackedByLotID = True Then
            txtLot.Enabled = True
            btnLot.Enabled = True
            lblLot.Appearance.ForeColor = Color.Red
        Else
            txtLot.Enabled = False
            btnLot.Enabled = False
            lblLot.Appearance.ForeColor = Color.Black
        End If

        If ItemTrackedByDateCode = True Then
            cmbDateCode.Enabled = True
            lblDateCode.Appearance.ForeColor = Color.Red
        Else
            cmbDateCode.Enabled = False
            lblDateCode.Appearance.ForeColor = Color.Black
        End If
    End Sub

    Public Function getInventoryID(ByVal ItemID As Long) As Long
        Try
            Dim Dataset As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(ItemID, ApplicationVariables.gSiteID, ApplicationVariables.gLocationID)

            If Dataset.Tables(0).Rows.Count > 0 Then
                ' With no matching row the function returns 0, the Long default, and it also
                ' returns 0 on error.
                getInventoryID = CType(Dataset.Tables(0).Rows(0)("InventoryID"), Long)
            End If
        Catch ex As Exception
            getInventoryID = 0
            MsgBox("getInventoryID " & ex.Message)
        End Try
    End Function

    Public Function getSerialNumber() As String
        If Not txtSerialNumber.Text = "" Then
            getSerialNumber = txtSerialNumber.Text
        Else
            ' "N/A" is the value passed to the tracking lookup when no serial number is entered.
            getSerialNumber = "N/A"
        End If
    End Function

    Public Function getPalletID(ByVal strPallet As String) As Long
        Dim PalletDataset As DataSet = clsDatabaseFunctions.PalletGetDatasetByPalletName(strPallet)

        If PalletDataset.Tables(0).Rows.Count > 0 Then
            getPalletID = CType(PalletDataset.Tables(0).Rows(0)("PalletID"), Long)
        Else
            ' An empty or unmatched pallet name gives ID 1, not 0, so the tracking lookup still
            ' gets a value.
            getPalletID = 1
        End If
    End Function

    Public Function getLotID(ByVal strLot As String) As Long
        Dim LotDataset As DataSet = clsDatabaseFunctions.LotGetDatasetByLotName(strLot)

        If LotDataset.Tables(0).Rows.Count > 0 Then
            getLotID = CType(LotDataset.Tables(0).Rows(0)("LotID"), Long)
        Else
            ' As with pallets, an empty or unmatched lot name gives ID 1.
            getLotID = 1
        End If
    End Function

    Public Function getDateCode() As String
        If cmbDateCode.Value Is Nothing Then
            getDateCode = "N/A"
        Else
            ' The date is formatted with the current culture's short date, so the lookup text
            ' depends on the machine's regional settings.
            getDateCode = CDate(cmbDateCode.Value).ToShortDateString
        End If
    End Function

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim SaleOrderQty As Integer = getSaleOrderItemQty()
        ' If the order quantity falls back to 0, pending goes negative, for example 0 - 4 = -4.
        Dim Pending As Integer = SaleOrderQty - cmbPickedQty.Value

        Try

            ' An ID found earlier, by Show available or a previous Select, is reused as is. The
            ' lookup runs only while no row has been found. If it finds nothing, the quantity
            ' stays 0 and any pick above zero is refused.
            If InventoryItemTrackingID = 0 Then
                Dim Var_InventoryID As Long = getInventoryID(ApplicationVariables.gItemID)
                Dim Var_SerialNumber As String = getSerialNumber()
                Dim Var_PalletID As Long
                Dim Var_LotID As Long
                Dim Var_DateCode As String

                Var_PalletID = getPalletID(txtPallet.Text)
                Var_LotID = getLotID(txtLot.Text)
                Var_DateCode = getDateCode()

                Dim InventoryItemTrackingDataset As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(Var_InventoryID, Var_SerialNumber, Var_PalletID, Var_LotID, Var_DateCode)

                If InventoryItemTrackingDataset.Tables(0).Rows.Count > 0 Then
                    InventoryItemTrackingID = CType(InventoryItemTrackingDataset.Tables(0).Rows(0)("InventoryItemTrackingID"), Long)
                    InventoryItemTrackingQuantity = CType(InventoryItemTrackingDataset.Tables(0).Rows(0)("Quantity"), Integer)

                End If
            End If

            ' This checks only the new pick against stock, not the running total kept in the
            ' pending pick, so repeated picks can add up past the available quantity.
            If cmbPickedQty.Value > InventoryItemTrackingQuantity Then
                MsgBox("The available quantity is less than the number pick.", MsgBoxStyle.Exclamation, "Quantity")
            Else
                Dim TempPickDataset As DataSet = clsDatabaseFunctions.iTempPickByInventoryItemTrackingIDGetDataset(InventoryItemTrackingID)
                If TempPickDataset.Tables(0).Rows.Count > 0 Then
                    ' This adds to an existing pending pick. For an order of 10 with 3 already
                    ' pending and 4 picked now, the total becomes 7 and pending becomes 3.
                    Dim TempPickQty As Integer = TempPickDataset.Tables(0).Rows(0)("TempPickQty") + cmbPickedQty.Value
                    Pending = SaleOrderQty - TempPickQty

                    Dim UpdateDataset As DataSet = clsDatabaseFunctions.iTempPickByInventoryItemTrackingIDGetDataset(InventoryItemTrackingID)
                    Call clsDatabaseFunctions.iTempPickUpdate(CLng(UpdateDataset.Tables(0).Rows(0)("TempPickID")), TempPickQty, Pending)
                Else
                    Call clsDatabaseFunctions.iTempPickInsert(InventoryItemTrackingID, CInt(cmbPickedQty.Value), Pending)
                End If

                Me.Close()
            End If
        Catch ex As Exception
            MsgBox("btnPick_Click: " & ex.Message)
        End Try
    End Sub

    Public Function getSaleOrderItemQty() As Integer
        Try
            Dim SaleOrderItemDataset As DataSet = clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderIDAndItemID(ApplicationVariables.gSaleOrderID, ApplicationVariables.gItemID)
            ' A missing row throws here, and the Catch then returns 0.
            getSaleOrderItemQty = SaleOrderItemDataset.Tables(0).Rows(0)("SaleOrderItemQty")
        Catch ex As Exception
            getSaleOrderItemQty = 0
            MsgBox("getSaleOrderItemQty " & ex.Message)
        End Try
    End Function

#End Region

End Class
