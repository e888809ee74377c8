' Handles the item add/edit form's explorer bar, type radio buttons, lookup combos, company
' pickers and focus behaviour. Save validates the fields and then either inserts a new item, with
' a first inventory row, or updates the item in gItemID. It then deactivates the item's stored
' prices and inserts a new price row. Picture and component actions run only once gItemID is
' positive, so Save has to come first. Shared globals carry state to and from other dialogs:
' gItemID, gAssemblyKitID, gCompanyID, gCompanyType, g_bytItemPicture and g_strProductLabel.
Imports CyrofenInventoryBusinessFramework

Partial Public Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

#Region "explorer tabs"

    ''' <summary>
    ''' Dispatches on the group caption and then on the item caption, so renaming either caption in
    ''' the designer silently disables that action. Any exception not caught by an inner block ends
    ''' up in the outer Catch, which shows the message prefixed with the handler name.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            Dim blnSaved As Boolean = False
            Dim blnResult As Boolean

            Select Case e.Item.Group.Text
                Case "Item"
                    Select Case e.Item.Text
                        Case "Save"
                            Dim supplierID As Long
                            Dim manufacturerID As Long
                            Dim locationID As Long
                            Dim inventoryID As Long
                            Dim itemID As Long
                            Dim palletID As Long
                            Dim lotID As Long

                            ' Checks run in order: item number, then category, then tax. The first
                            ' failure shows a message and leaves the handler before anything is
                            ' written.
                            If txtItem.Text = "" Then
                                MsgBox("Please enter item no.", MsgBoxStyle.Exclamation, "Item No")
                                Exit Sub
                            End If
                            If cmbCat.Value Is Nothing Then
                                MsgBox("Please select a category.", MsgBoxStyle.Exclamation, "Category")
                                Exit Sub
                            End If
                            If cmbTax.Value Is Nothing Then
                                MsgBox("Please select a tax.", MsgBoxStyle.Exclamation, "Tax")
                                Exit Sub
                            End If

                            ' Both company IDs are resolved before branching because the insert
                            ' and update calls take identical argument lists.
                            supplierID = getSupplierID()

                            manufacturerID = getManufacturerID()

                            ' A gItemID of 0 means the form is creating a new item; any other
                            ' value is the record being edited.
                            If gItemID = 0 Then

                                Dim ds As DataSet
                                ' Any row returned for the typed item number blocks the insert, so
                                ' a new item cannot reuse an existing number.
                                ds = clsDatabaseFunctions.ItemGetDatasetByItemNo(txtItem.Text, False)
                                If ds.Tables(0).Rows.Count > 0 Then
                                    MsgBox("Item No already exist, please use a different Item No")
                                    Exit Sub
                                End If

                                ' A location of 0 means no default is set. The user may open
                                ' frmDefaultEdit to set one, or decline and still continue saving.
                                locationID = clsDbxDefaults.GetLocation()
                                If locationID = 0 Then
                                    Dim myAnswer As DialogResult
                                    myAnswer = MessageBox.Show("No default location set. Set default location to auto insert inventory. " & "Do you want to set default location?", "Insert Inventory", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                    If myAnswer = System.Windows.Forms.DialogResult.Yes Then
                                        gDefaultID = 0
                                        Dim frmDefault1 As New frmDefaultEdit()
                                        frmDefault1.ShowDialog()
                                    End If
                                End If

                                blnSaved = True

                                ' The second argument wraps the item number in asterisks, so
                                ' "A100" becomes "*A100*". All Convert calls run before ItemInsert
                                ' is entered. Empty or non-numeric text in the checkout-length or
                                ' dimension fields therefore throws first and nothing is inserted.
                                blnResult = clsDatabaseFunctions.ItemInsert(txtItem.Text, "*" & txtItem.Text & "*", txtAltItemNo.Text, txtSupplierPartNo.Text, txtDescription.Text, txtCatNo.Text, cmbCat.Value, Convert.ToInt32(txtCheckoutLength.Text), manufacturerID, txtManufacturer.Text, supplierID, txtSupplier.Text, Me.chkSerialNumber.Checked, Me.chkPallet.Checked, Me.chkLot.Checked, Me.chkDateCode.Checked, Me.chkPO.Checked, Me.chkSupplier.Checked, Me.chkCustomer.Checked, txtUnitMeasure.Text, txtDimensionUnit.Text, Convert.ToDouble(txtLength.Text), Convert.ToDouble(txtWidth.Text), Convert.ToDouble(txtHeight.Text), txtWeightUnit.Text, Convert.ToDouble(txtWeight.Text), txtNotes.Text, strItemType, cmbTax.Value, chkInactive.Checked)

                                ' inserting 1st row of inventory
                                itemID = clsDbiItem.GetID(txtItem.Text)
                                ' Reads the default location again, so a location chosen in
                                ' frmDefaultEdit just above is used for the first inventory row.
                                locationID = clsDbxDefaults.GetLocation()

                                ' The pallet and the lot both use an empty-name record, which is
                                ' created on first use. Every auto-inserted inventory row can then
                                ' point at existing pallet and lot IDs.
                                palletID = clsDbiPallet.GetID("")
                                If palletID = 0 Then
                                    palletID = clsDbiPallet.Insert("")
                                End If

                                lotID = clsDbiLot.GetID("")
                                If lotID = 0 Then
                                    lotID = clsDbiLot.Insert("")
                                End If

                                ' The inventory row and its tracking row are written only when
                                ' both IDs are positive. Declining to set a default location
                                ' therefore saves the item without any inventory.
                                If itemID > 0 And locationID > 0 Then
                                    inventoryID = clsDbiInventory.Insert(1, 10, 5, 1, itemID, False, 0, locationID, True)
                                    clsDbiInventoryItemTracking.Insert(inventoryID, "", palletID, lotID, 0, "", 0)
                                End If

                                ' Only assembly and kit items get gItemID filled here, by a
                                ' filtered lookup. This keeps the Items group usable on the form
                                ' right after the first save.
                                If rbAssembly.Checked = True Or rbKit.Checked = True Then
                                    ds = clsDatabaseFunctions.ItemGetDataset(txtItem.Text, cmbCat.Text, strItemType, txtAltItemNo.Text, txtDescription.Text, txtCatNo.Text, Me.chkInactive.Checked)
                                    If ds.Tables(0).Rows.Count > 0 Then
                                        gItemID = CLng(ds.Tables(0).Rows(0)("ItemID"))
                                    End If
                                End If

                            Else
                                ' The update keeps the same argument layout as the insert,
                                ' including the asterisk-wrapped item number, but identifies the
                                ' record by gItemID.
                                blnResult = clsDatabaseFunctions.ItemUpdate(gItemID, txtItem.Text, "*" & txtItem.Text & "*", txtAltItemNo.Text, txtSupplierPartNo.Text, txtDescription.Text, txtCatNo.Text, cmbCat.Value, Convert.ToInt32(txtCheckoutLength.Text), manufacturerID, txtManufacturer.Text, supplierID, txtSupplier.Text, Me.chkSerialNumber.Checked, Me.chkPallet.Checked, Me.chkLot.Checked, Me.chkDateCode.Checked, Me.chkPO.Checked, Me.chkSupplier.Checked, Me.chkCustomer.Checked, txtUnitMeasure.Text, txtDimensionUnit.Text, Convert.ToDouble(txtLength.Text), Convert.ToDouble(txtWidth.Text), Convert.ToDouble(txtHeight.Text), txtWeightUnit.Text, Convert.ToDouble(txtWeight.Text), txtNotes.Text, strItemType, cmbTax.Value, Me.chkInactive.Checked)
                            End If

                            ' A Standard item just inserted still has gItemID = 0 at this point,
                            ' so its ID is fetched by item number. If no row is found, the save is
                            ' reported as failed.
                            If gItemID = 0 Then
                                Dim ds As DataSet
                                ds = clsDatabaseFunctions.ItemGetDatasetByItemNo(txtItem.Text, False)
                                If ds.Tables(0).Rows.Count > 0 Then
                                    gItemID = CLng(ds.Tables(0).Rows(0)("ItemID"))
                                Else
                                    blnResult = False
                                    'Entry not valid
                                End If
                            End If
                            ' Prices are written only once an item ID is known, whether from
                            ' editing, from the assembly/kit lookup or from the lookup just above.
                            If gItemID > 0 Then

                                Dim ds As DataSet

                                ' if prices exist deactivate all the past prices
                                ds = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(gItemID)
                                ' Each stored price row for the item is switched inactive before
                                ' the new row is added, so saving twice leaves two rows with only
                                ' the latest one active.
                                If ds.Tables(0).Rows.Count > 0 Then
                                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                                        Dim itemPriceID As Long
                                        ' The cell value is converted to Long implicitly, which
                                        ' relies on late-bound conversion being allowed in this
                                        ' project.
                                        itemPriceID = ds.Tables(0).Rows(i)("ItemPriceID")
                                        clsDatabaseFunctions.ItemPriceUpdate(itemPriceID, False)
                                    Next
                                End If

                                ' The price insert's result is joined to the item save's result,
                                ' and that value decides the message below.
                                blnResult = blnResult And clsDatabaseFunctions.ItemPriceInsert(gItemID, Today, Convert.ToDouble(curCost.Value), Convert.ToDouble(curAvgCost.Value), Convert.ToDouble(curSalePrice.Value), Convert.ToDouble(txtSalePriceLevel1.Value), Convert.ToDouble(txtSalePriceLevel2.Value), Convert.ToDouble(txtSalePriceLevel3.Value), Convert.ToDouble(txtSalePriceLevel4.Value), Convert.ToDouble(txtSalePriceLevel5.Value), True)
                            Else
                                blnResult = False
                                'Entry not valid
                            End If
                            ' VB's And evaluates both sides, so the price insert above runs even
                            ' when the item save already returned False. Both results must be True
                            ' to get the success text.
                            If (blnResult = True) Then
                                lblMsg.Visible = True
                                lblMsg.Text = "Item has been saved/updated successfully."
                            Else
                                lblMsg.Visible = True
                                lblMsg.Text = "Item cannot be saved/updated."
                            End If
                        Case "Exit"
                            ' Clears the item number fields before closing the form.
                            txtItem.Text = ""
                            txtAltItemNo.Text = ""
                            Me.Close()
                        Case "Print Label"
                            Try
                                ' A label can be printed only for a saved item. Any exception in
                                ' this block, including one from the dialog, is swallowed without
                                ' a message.
                                If gItemID <= 0 Then
                                    MessageBox.Show("Must save product first....")
                                Else
                                    ' The shared label string is reset before the dialog is opened
                                    ' with the "Product" mode.
                                    g_strProductLabel = ""
                                    Dim newForm As New frmPrintLabelQuantity("Product", g_strProductLabel)
                                    newForm.ShowDialog()
                                End If
                            Catch ex As Exception
                            End Try
                    End Select
                Case "Picture"
                    Select Case e.Item.Text
                        Case "Add"
                            ' The picture is written straight to the item's record by AddPicture,
                            ' so the item must already have an ID.
                            If gItemID <= 0 Then
                                'saved item before adding pictures
                                MessageBox.Show("Save item first before you can add picture to item.", "Error saving picture", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Else
                                'add picture to item
                                AddPicture()
                            End If

                        Case "Delete"
                            ' Removes the picture from the shared buffer, from the picture box and
                            ' from the record in gItemID, in that order, without asking for
                            ' confirmation.
                            g_bytItemPicture = Nothing
                            picItem.Image = Nothing
                            clsDbiItem.UpdatePicture(gItemID, Nothing)
                    End Select
                Case "Items"
                    Select Case e.Item.Text
                        Case "Add"
                            If gItemID > 0 Then
                                ' gItemID is parked in gAssemblyKitID while the two dialogs run.
                                ' Whatever value they leave in gItemID is then replaced by the
                                ' kit's own ID before the grid is refreshed.
                                gAssemblyKitID = gItemID
                                Dim frmItemSelect1 As New frmItemSelect(Me)
                                frmItemSelect1.ShowDialog()

                                Dim frmItemQty1 As New frmItemQty()
                                frmItemQty1.ShowDialog()

                                ' Restoring gItemID here keeps later Save, Picture and Remove
                                ' actions on the assembly or kit rather than on the selected
                                ' component.
                                gItemID = gAssemblyKitID

                                PopulateItemsDg()
                            Else
                                MsgBox("Item is not in the database. Please create new Item and save first.")
                            End If

                        Case "Remove"
                            Try
                                ' With rows present but no active row, reading ActiveRow throws.
                                ' The Catch below then reports it as a failed remove.
                                If dg.Rows.Count <> 0 Then
                                    If dg.ActiveRow.Cells("AssemblyKitItemID").Value IsNot Nothing Then
                                        Dim assemblyKitItemID As Long
                                        assemblyKitItemID = dg.ActiveRow.Cells("AssemblyKitItemID").Value

                                        clsDatabaseFunctions.AssemblyKitItemDelete(assemblyKitItemID)
                                    Else
                                        MsgBox("Need to select a record to delete.", MsgBoxStyle.OkCancel, "No Record Selected")
                                    End If
                                Else
                                    MsgBox("There is no record for the action to be done", MsgBoxStyle.OkOnly, "No Records")
                                End If
                            Catch ex As Exception
                                MsgBox("Remove operation cannot be completed : " + ex.Message)
                            Finally
                                ' The grid is reloaded in every case, including after a failed
                                ' delete, so it always mirrors the database.
                                PopulateItemsDg()
                            End Try
                        Case "Exit"
                            Me.Close()
                    End Select
            End Select

        Catch ex As Exception
            MsgBox("UltraExplorerBar1_ItemClick: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the "Item" group header shows tab 0 and "Items" shows tab 3. Any other group, such
    ''' as "Picture", leaves the current tab unchanged.
    ''' </summary>
    Private Sub UltraExplorerBar1_GroupClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar1.GroupClick
        Select Case e.Group.Text
            Case "Item"
                UltraTabControl1.Tabs(0).Selected = True
            Case "Items"
                UltraTabControl1.Tabs(3).Selected = True
        End Select
    End Sub

    ''' <summary>
    ''' Loads a file chosen by the user into g_bytItemPicture, shows it and stores it on the item
    ''' record in gItemID. Read errors are reported in a message box instead of being raised.
    ''' </summary>
    Private Sub AddPicture()
        Dim fdLoadFile As New OpenFileDialog
        Dim filePath As String = ""
        Try
            fdLoadFile.Title = "Add Picture"
            fdLoadFile.InitialDirectory = "c:\"
            fdLoadFile.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
            fdLoadFile.FilterIndex = 2
            fdLoadFile.RestoreDirectory = True
            ' When the dialog is cancelled, no file is read and the stored picture is left as it is.
            If fdLoadFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The whole file is read into the shared byte buffer before its size is checked.
                filePath = fdLoadFile.FileName
                g_bytItemPicture = clsGeneralMethods.ReadImageToByteArray(filePath)
                ' The limit is 1,000,000 bytes, so a 1,200,000-byte file is refused. The buffer
                ' still holds it, but the picture box and the record keep their previous image.
                If g_bytItemPicture.Length > 1000000 Then
                    MessageBox.Show("Image selected is to big to be save. Please reduce image size to less than 1M then try again.")
                    Exit Sub
                End If

                ' The image is shown before the database write. If UpdatePicture throws, the form
                ' displays a picture that was not stored.
                Me.picItem.Image = clsGeneralMethods.GetImageFromByteArray(g_bytItemPicture)
                clsDbiItem.UpdatePicture(gItemID, g_bytItemPicture)
            End If
        Catch ex As Exception
            MessageBox.Show("Error Saving picture " & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' CheckedChanged fires both when the button becomes checked and when it becomes unchecked. The
    ''' enabled state of tab 3 and of explorer groups 1 and 2 follows the Checked value.
    ''' </summary>
    Private Sub rbAssembly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAssembly.CheckedChanged
        ' strItemType is written on either transition. When one switch fires several handlers, the
        ' last one to run decides the final value.
        strItemType = "Assembly"
        If rbAssembly.Checked = True Then
            UltraTabControl1.Tabs(3).Enabled = True
            UltraExplorerBar1.Groups(1).Enabled = True
            UltraExplorerBar1.Groups(2).Enabled = True
        Else
            UltraTabControl1.Tabs(3).Enabled = False
            UltraExplorerBar1.Groups(1).Enabled = False
            UltraExplorerBar1.Groups(2).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the assembly handler: a kit also gets the component tab and the Picture and Items
    ''' groups.
    ''' </summary>
    Private Sub rbKit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbKit.CheckedChanged
        strItemType = "Kit"
        If rbKit.Checked = True Then
            UltraTabControl1.Tabs(3).Enabled = True
            UltraExplorerBar1.Groups(1).Enabled = True
            UltraExplorerBar1.Groups(2).Enabled = True
        Else
            UltraTabControl1.Tabs(3).Enabled = False
            UltraExplorerBar1.Groups(1).Enabled = False
            UltraExplorerBar1.Groups(2).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Standard only sets the type string. The tab and groups are disabled by the assembly or kit
    ''' handler that fires when its button is unchecked.
    ''' </summary>
    Private Sub rbStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbStandard.CheckedChanged
        strItemType = "Standard"
    End Sub

    ''' <summary>
    ''' Fills the category list first and the tax list second. Any error in either is reported once
    ''' under this method's name.
    ''' </summary>
    Private Sub PopulateComboBoxes()
        Try
            PopulateCat()
            PopulateTax()
        Catch ex As Exception
            MsgBox("PopulateComboBoxes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the category dataset by CategoryID and CategoryDescription.
    ''' </summary>
    Sub PopulateCat()
        Dim ds As DataSet
        ds = clsDatabaseFunctions.iCategoryGetDataset
        cmbCat.DataSource = ds
        cmbCat.ValueMember = "CategoryID"
        cmbCat.DisplayMember = "CategoryDescription"
        cmbCat.DataBind()
        ' A preset category is applied only when gCategoryID is positive. Otherwise nothing is
        ' selected and Save demands a choice.
        If gCategoryID > 0 Then
            cmbCat.Value = gCategoryID
        End If

    End Sub

    ''' <summary>
    ''' Relies on the dataset's column order: the first column is hidden and the second is widened
    ''' and captioned.
    ''' </summary>
    Private Sub cmbCat_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCat.InitializeLayout
        cmbCat.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbCat.DisplayLayout.Bands(0).Columns(1).Width = 300
        cmbCat.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"
    End Sub

    ''' <summary>
    ''' Binds the tax dataset, showing TaxAmount and storing TaxID as the value.
    ''' </summary>
    Private Sub PopulateTax()
        Dim ds As DataSet
        ds = clsDatabaseFunctions.iTaxGetDataset()
        cmbTax.DataSource = ds
        cmbTax.ValueMember = "TaxID"
        cmbTax.DisplayMember = "TaxAmount"
        cmbTax.DataBind()
        ' With no preset tax the first row is chosen, so the tax check in Save only fails when the
        ' tax table is empty.
        If gTaxID > 0 Then
            cmbTax.Value = gTaxID
        Else
            If ds.Tables(0).Rows.Count > 0 Then
                cmbTax.Value = ds.Tables(0).Rows(0)("TaxID")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same column-order assumption as the category combo: the first column is hidden and
    ''' the second is shown.
    ''' </summary>
    Private Sub cmbTax_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTax.InitializeLayout
        cmbTax.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbTax.DisplayLayout.Bands(0).Columns(1).Width = 300
        cmbTax.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Tax Amount (%)"
        ' One decimal place is always shown, so 8 displays as "8.0" and 0.5 as "0.5".
        cmbTax.DisplayLayout.Bands(0).Columns(1).Format = "#0.0"
    End Sub

    ''' <summary>
    ''' gCompanyType is set before the picker opens, and gCompanyID is read after it closes. Only
    ''' the name text box is filled here; the ID is resolved again at save time.
    ''' </summary>
    Private Sub btnManufacturer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManufacturer.Click
        gCompanyType = "Manufacturer"
        Dim frmCompanySelect1 As New frmCompanySelect(Me)
        frmCompanySelect1.ShowDialog()

        ' A non-positive gCompanyID leaves the manufacturer text unchanged.
        If gCompanyID > 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)
            If ds.Tables(0).Rows.Count > 0 Then
                txtManufacturer.Text = ds.Tables(0).Rows(0)("CompanyName")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the manufacturer button, but with the "Supplier" company type and the supplier
    ''' text box.
    ''' </summary>
    Private Sub btnSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupplier.Click
        gCompanyType = "Supplier"
        Dim frmCompanySelect1 As New frmCompanySelect(Me)
        frmCompanySelect1.ShowDialog()

        If gCompanyID > 0 Then
            Dim ds As DataSet
            ds = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)
            If ds.Tables(0).Rows.Count > 0 Then
                txtSupplier.Text = ds.Tables(0).Rows(0)("CompanyName")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each GotFocus handler below selects the field's whole contents, so typing replaces the old
    ''' value instead of inserting into it.
    ''' </summary>
    Private Sub txtItem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.GotFocus
        txtItem.SelectAll()
    End Sub

    Private Sub txtAltItemNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltItemNo.GotFocus
        txtAltItemNo.SelectAll()
    End Sub

    Private Sub txtCatNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatNo.GotFocus
        txtCatNo.SelectAll()
    End Sub

    Private Sub txtCheckoutLength_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckoutLength.GotFocus
        txtCheckoutLength.SelectAll()
    End Sub

    Private Sub txtDescription_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.GotFocus
        txtDescription.SelectAll()
    End Sub

    Private Sub txtDimensionUnit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDimensionUnit.GotFocus
        txtDimensionUnit.SelectAll()
    End Sub

    Private Sub txtHeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.GotFocus
        txtHeight.SelectAll()
    End Sub

    Private Sub txtLength_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.GotFocus
        txtLength.SelectAll()
    End Sub

    Private Sub txtManufacturer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManufacturer.GotFocus
        txtManufacturer.SelectAll()
    End Sub

    Private Sub txtNotes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.GotFocus
        txtNotes.SelectAll()
    End Sub

    Private Sub txtSalePriceLevel1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePriceLevel1.GotFocus
        txtSalePriceLevel1.SelectAll()
    End Sub

    Private Sub txtSalePriceLevel2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePriceLevel2.GotFocus
        txtSalePriceLevel2.SelectAll()
    End Sub

    Private Sub txtSalePriceLevel3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePriceLevel3.GotFocus
        txtSalePriceLevel3.SelectAll()
    End Sub

    Private Sub txtSalePriceLevel4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePriceLevel4.GotFocus
        txtSalePriceLevel4.SelectAll()
    End Sub

    Private Sub txtSalePriceLevel5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePriceLevel5.GotFocus
        txtSalePriceLevel5.SelectAll()
    End Sub

    Private Sub txtSupplier_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.GotFocus
        txtSupplier.SelectAll()
    End Sub

    Private Sub txtSupplierPartNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplierPartNo.GotFocus
        txtSupplierPartNo.SelectAll()
    End Sub

    Private Sub txtUnitMeasure_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitMeasure.GotFocus
        txtUnitMeasure.SelectAll()
    End Sub

    Private Sub txtWeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeight.GotFocus
        txtWeight.SelectAll()
    End Sub

    Private Sub txtWeightUnit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeightUnit.GotFocus
        txtWeightUnit.SelectAll()
    End Sub

    Private Sub txtWidth_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.GotFocus
        txtWidth.SelectAll()
    End Sub

    ''' <summary>
    ''' The cost and price editors get the same select-all behaviour as the text fields above.
    ''' </summary>
    Private Sub curAvgCost_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles curAvgCost.GotFocus
        curAvgCost.SelectAll()
    End Sub

    Private Sub curCost_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles curCost.GotFocus
        curCost.SelectAll()
    End Sub

    Private Sub curSalePrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles curSalePrice.GotFocus
        curSalePrice.SelectAll()
    End Sub

End Class
